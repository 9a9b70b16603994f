' Exports measurement results from two DataGridViews and the curve data held by clsGraph into a
' copy of a macro-enabled Excel template, then opens the saved file for the user. ExcelOutSub
' stores the grids, check states, CsvData and clsGraph in fields and asks for header text through
' dlgSokResInfo. ExcelOutOutputAllProc then copies base.xlsm to work.xlsm and fills worksheet 1
' with the header and measurement rows, worksheet 2 with two station tables, and worksheet 4 with
' I-V, P-V and STC coordinate blocks. It runs the workbook's CreateChart macro, saves, and moves
' the file to the chosen path. Every writer goes through the shared sheet field, so it must point
' at the right worksheet before each writer runs, and the COM wrappers are released from sheet up
' to app.
Option Strict Off
Option Explicit On

Public Class clsExcelOut

	'ヘッダー情報（エクセル出力用）
	Dim sOkyakusama As String
	''' <summary>
	''' Filled only when the user confirms dlgSokResInfo; ExcelOutOutputChartProc_HdVal writes these
	''' values into fixed cells of worksheet 1.
	''' </summary>
	Dim sSetibasyo As String
	Dim sTenJisibi As String
	Dim sTenkensya As String
	Dim sSetihoukou As String
	Dim sModKatasik As String
	Dim sUntenKaisi As String
	Dim sSetuzokNum As String
	Dim iHanteiKiz As Integer

	'文字種別(全体)
	Dim cAllFontColor As System.Drawing.Color = System.Drawing.Color.Black ' フォント色
	Dim fAllFontType As String = "ＭＳ ゴシック"	' フォントタイプ
	Dim cAllBackType As System.Drawing.Color = System.Drawing.Color.Transparent	' 背景色
	''' <summary>
	''' Declared without a type, so with Option Strict Off this field is an Object holding the boxed
	''' enum; ChartExcelOutInitialize sets it to xlThin rather than the xlMedium given here.
	''' </summary>
	Dim iAllLineWeg = Microsoft.Office.Interop.Excel.XlBorderWeight.xlMedium ' 罫線の太さ
	Dim iAllLineSty = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous	' 罫線の種類
	Dim cAllLineCol As System.Drawing.Color = System.Drawing.Color.Black ' 罫線の色
	Dim oAllAlign = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft ' 配置設定（今回方向のみ）

	''' <summary>
	''' 初期化
	''' </summary>
	''' <remarks></remarks>
	Public Sub ChartExcelOutInitialize()

		' Restores every header and style field to its starting value; the only value that differs
		' from the field initializers is the border weight.
		Try

			'ヘッダー情報（エクセル出力用）
			sOkyakusama = ""
			sSetibasyo = ""
			sTenJisibi = ""
			sTenkensya = ""
			sSetihoukou = ""
			sModKatasik = ""
			sUntenKaisi = ""
			sSetuzokNum = ""
			iHanteiKiz = 0

			'文字種別(全体)
			cAllFontColor = System.Drawing.Color.Black ' フォント色
			fAllFontType = "ＭＳ ゴシック"	' フォントタイプ
			cAllBackType = System.Drawing.Color.Transparent	' 背景色
			iAllLineWeg = Microsoft.Office.Interop.Excel.XlBorderWeight.xlThin ' 罫線の太さ
			iAllLineSty = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous	' 罫線の種類
			cAllLineCol = System.Drawing.Color.Black ' 罫線の色
			oAllAlign = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft ' 配置設定（今回方向のみ）


		Catch ex As Exception
			' Throw without an argument rethrows the same exception with its stack trace intact,
			' so callers see the original failure.
			Throw
		End Try

	End Sub

    'キャプチャーグリッド(計算データ)
    Dim grdGridData As DataGridView
    'キャプチャーグリッド(詳細)
    Dim grdGridSyosai As DataGridView

    '画面のチェック状態
    Dim bchkIVTokuseiSetei_Checked As Boolean
    ''' <summary>
    ''' All four check states are read only by ExcelOutOutputZahyoProc, which turns them into the
    ''' 0/1 flags of the Head area on worksheet 4.
    ''' </summary>
    Dim bchkPVTokuseiSetei_Checked As Boolean
    Dim bchkKisoTokuseiSetei_Checked As Boolean
    Dim bchkSokuTokuseiSetei_Checked As Boolean

    '項目タイトル取得用
    Dim csvData As clsDefine.CsvData

    ''' <summary>
    ''' グラフ処理クラス
    ''' </summary>
    ''' <remarks></remarks>
    Private clsGra As clsGraph
    ''' <summary>
    ''' エクセル出力 Application
    ''' </summary>
    Private app As Microsoft.Office.Interop.Excel.Application = Nothing
    ''' <summary>
    ''' エクセル出力 Books
    ''' </summary>
    Private books As Microsoft.Office.Interop.Excel.Workbooks = Nothing
    ''' <summary>
    ''' エクセル出力 Book
    ''' </summary>
    Private book As Microsoft.Office.Interop.Excel.Workbook = Nothing
    ''' <summary>
    ''' エクセル出力 Sheets
    ''' </summary>
    Private sheets As Microsoft.Office.Interop.Excel.Sheets = Nothing
    ''' <summary>
    ''' エクセル出力 Sheet
    ''' </summary>
    Private sheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing

    ''' <summary>
    ''' COMオブジェクト解放: only what Marshal reports as a COM object is released (a managed
    ''' Excel stand-in is not one).
    ''' </summary>
    Private Shared Sub ReleaseCom(ByVal o As Object)
        ' Nothing and non-COM objects are skipped, so callers may pass fields that were never
        ' assigned.
        If o IsNot Nothing AndAlso System.Runtime.InteropServices.Marshal.IsComObject(o) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(o)
    End Sub

    ''' <summary>
    ''' 測定結果画面にてエクセル出力登録された際の処理
    ''' </summary>
    ''' <param name="gGData">画面の情報</param>
    ''' <param name="gGSyos">画面の情報</param>
    ''' <param name="bIVchkd">画面のIV特性チェック状態</param>
    ''' <param name="bPVchkd">画面のPV特性チェック状態</param>
    ''' <param name="bKZchkd">画面の基礎特性チェック状態</param>
    ''' <param name="bSKchkd">画面の測定条件チェック状態</param>
    ''' <param name="csv">項目タイトル取得用</param>
    ''' <param name="Gra">グラフ出力用</param>
    ''' <remarks></remarks>
    Public Sub ExcelOutSub(ByRef gGData As DataGridView, ByRef gGSyos As DataGridView, ByVal bIVchkd As Boolean, ByVal bPVchkd As Boolean, _
                           ByVal bKZchkd As Boolean, ByVal bSKchkd As Boolean, ByRef csv As clsDefine.CsvData, ByRef Gra As clsGraph)
        ' The fields must be set before anything else, because the dialog step and every sheet
        ' writer read grdGridData, grdGridSyosai, csvData and clsGra directly. A cancelled info
        ' dialog stops before any file work, and a cancelled save dialog returns an empty path, so
        ' nothing is opened.
        Try

            'エクセル情報取得
            grdGridData = gGData
            grdGridSyosai = gGSyos

            bchkIVTokuseiSetei_Checked = bIVchkd
            bchkPVTokuseiSetei_Checked = bPVchkd
            bchkKisoTokuseiSetei_Checked = bKZchkd
            bchkSokuTokuseiSetei_Checked = bSKchkd

            csvData = csv

			clsGra = Gra

			'エクセルOutput用情報取得（ＤＬＧにて）
			If Not ExcelOutInfoInputProc() Then Exit Sub

			'エクセル出力処理
			Dim fpth As String = ExcelOutOutputAllProc()
			'エクセルブックOpen
			If fpth <> "" Then ExcelOutOutputOpenProc(fpth)

		Catch ex As Exception
			Throw
		End Try


	End Sub

    ''' <summary>
    ''' エクセル出力情報ダイアログ起動処理メイン
    ''' </summary>
    ''' <returns>処理結果　True,False</returns>
    ''' <remarks></remarks>
    Private Function ExcelOutInfoInputProc() As Boolean
        Dim ret As Boolean

        Try

            Dim csKoukeiTanken As dlgSokResInfo
            csKoukeiTanken = New dlgSokResInfo()
            csKoukeiTanken.ShowDialog()


            ' Only an OK result copies the dialog values into the header fields; any other close
            ' leaves the fields unchanged and returns False, so ExcelOutSub stops.
            If csKoukeiTanken.DialogResult = System.Windows.Forms.DialogResult.OK Then
                '処理を行った後に求めた計算値などを取得する
                ExcelOutInfoInputGet(csKoukeiTanken)
                ret = True
            Else
                ret = False
            End If

            csKoukeiTanken = Nothing

        Catch ex As Exception
            Throw
        End Try

        Return ret

    End Function

    ''' <summary>
    ''' クラス変数に情報を格納
    ''' </summary>
    ''' <param name="Dlg">ダイアログインスタンス</param>
    ''' <remarks></remarks>
    Private Sub ExcelOutInfoInputGet(ByRef Dlg As dlgSokResInfo)

        Try

            ' The dialog has already closed but its object is still referenced by the caller, so
            ' its public values can still be read here.
            sOkyakusama = Dlg.sOkyakusama
            sSetibasyo = Dlg.sSetibasyo
            sTenJisibi = Dlg.sTenJisibi
			sTenkensya = Dlg.sTenkensya

			sSetihoukou = Dlg.sSetihoukou
			sModKatasik = Dlg.sModKatasik
			sUntenKaisi = Dlg.sUntenKaisi
			sSetuzokNum = Dlg.sSetuzokNum

			iHanteiKiz = Dlg.iHanteiKiz

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Excel出力
	''' </summary>
	''' <remarks></remarks>
	Private Function ExcelOutOutputAllProc() As String

        Dim ret As String

        Dim frmW As frmExcelOutWait = Nothing

        Try

            ' Starts in the process's current directory; RestoreDirectory puts that directory back
            ' after the dialog closes.
            Dim sfd = New SaveFileDialog
            Dim cpath = System.IO.Directory.GetCurrentDirectory()
            Dim fpath As String = ""
            sfd.InitialDirectory = cpath
            sfd.Filter = "Excelマクロ有効ブック (*.xlsm)|*.xlsm"
            sfd.FilterIndex = 1
            sfd.Title = "出力ファイル名を指定して下さい。"
            sfd.RestoreDirectory = True

            'ボタン押下は保存
            If sfd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

                'ファイル名
                frmW = New frmExcelOutWait
                ' The wait form is shown modelessly and is closed both on the success path and in
                ' the catch block.
                frmW.Show()

                fpath = sfd.FileName
				'ワーク暫定ファイルが存在する場合、削除
				If IO.File.Exists(Application.StartupPath + "\..\EXCEL\work.xlsm") = True Then
                    '既存ファイルが存在する場合は一度削除
                    IO.File.Delete(Application.StartupPath + "\..\EXCEL\work.xlsm")
                End If
                '暫定ファイル作成
                System.IO.File.Copy(Application.StartupPath + "\..\EXCEL\base.xlsm", Application.StartupPath + "\..\EXCEL\work.xlsm")

                ' A new, invisible Excel instance is created for each export. Its Workbooks,
                ' Workbook and Worksheets wrappers are kept in fields so that the catch block can
                ' release whatever was reached before a failure.
                app = New Microsoft.Office.Interop.Excel.Application
                books = app.Workbooks
                book = books.Open(Application.StartupPath + "\..\EXCEL\work.xlsm")
                sheets = book.Worksheets

                'Chartシート出力
                sheet = CType(sheets.Item(1), Microsoft.Office.Interop.Excel.Worksheet)
                ' The writer works through the sheet field, so sheet must refer to worksheet 1
                ' before this call.
                ExcelOutOutputChartProc()

                'COMオブジェクト解放
                ReleaseCom(sheet)
                ' The Worksheets collection is fetched again for each target sheet, so every
                ' wrapper obtained is released in turn. Indexes 1, 2 and 4 are template positions,
                ' and worksheet 3 is not written here.
                ReleaseCom(sheets)

                'Dataシート出力
                sheets = book.Worksheets
                sheet = CType(sheets.Item(2), Microsoft.Office.Interop.Excel.Worksheet)
                ExcelOutOutputDataProc()

                'COMオブジェクト解放
                ReleaseCom(sheet)
                ReleaseCom(sheets)
                'Zahyoシート出力
                sheets = book.Worksheets
                sheet = CType(sheets.Item(4), Microsoft.Office.Interop.Excel.Worksheet)
                ExcelOutOutputZahyoProc()

                'COMオブジェクト解放
                ReleaseCom(sheet)
                ReleaseCom(sheets)

                'グラフ追加処理
                ExcelOutOutputChartProc_chartAdd()

                ' CreateChart has already run, so whatever the macro added is included when
                ' Close(True) saves work.xlsm in place. The book must be closed before the file
                ' can be moved.
                book.Close(True)

                'COMオブジェクト解放
                ReleaseCom(book)
                ReleaseCom(books)
                ' Quit comes after the workbook wrappers are released and before the Application
                ' wrapper itself is released.
                app.Quit()
                ReleaseCom(app)
                ' Cleared, so a later export that fails early does not close released objects.
                sheet = Nothing : sheets = Nothing : book = Nothing : books = Nothing : app = Nothing

                ' File.Move throws if the target exists, so a file already at the chosen path is
                ' deleted first and then replaced by work.xlsm.
                If IO.File.Exists(fpath) = True Then
                    '既存ファイルが存在する場合は一度削除
                    IO.File.Delete(fpath)
                End If

                IO.File.Move(Application.StartupPath + "\..\EXCEL\work.xlsm", fpath)

                frmW.Close()
                frmW = Nothing
                MessageBox.Show(clsLanguage.LanguageItemList(606), "", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If

            ' When the save dialog was cancelled, fpath is still empty, and ExcelOutSub takes that
            ' as the signal not to open anything.
            ret = fpath

        Catch ex As Exception

            ' Cleanup follows the same order as the success path. The book is closed with saving
            ' so that Excel can quit, and the exception is then rethrown, so ret is never returned
            ' from here.
            If frmW IsNot Nothing Then
                frmW.Close()
                frmW = Nothing
            End If

            'COMオブジェクト解放
            If sheet IsNot Nothing Then
                ReleaseCom(sheet)
            End If
            If sheets IsNot Nothing Then
                ReleaseCom(sheets)
            End If
            If book IsNot Nothing Then
                book.Close(True)
                ReleaseCom(book)
            End If
            If books IsNot Nothing Then
                ReleaseCom(books)
            End If

            If app IsNot Nothing Then
                app.Quit()
                ReleaseCom(app)
            End If
            ret = ""
            Throw
        End Try

        Return ret

    End Function

    ''' <summary>
    ''' エクセル作成 Chartシート作成
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ExcelOutOutputChartProc()

        ' Both parts write to worksheet 1: first the header cells, then the measurement table
        ' starting at row 11.
        Try

            '①ヘッダーデータ
            ExcelOutOutputChartProc_HdVal()

            '②データ
            ExcelOutOutputChartProc_MdDat()

        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' ヘッダ部項目出力処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ExcelOutOutputChartProc_HdVal()

        Dim crange As Microsoft.Office.Interop.Excel.Range = Nothing
        ' Cell addresses are fixed positions in the template: column C rows 2 to 7 hold
        ' customer-side text, and K5 to K7 hold direction, operation start and the judgment
        ' setting.
        Try

            ''''顧客名
            crange = CType(sheet.Range("C2"), Microsoft.Office.Interop.Excel.Range)
            crange.Value2 = sOkyakusama

            ''''設置場所
            crange = CType(sheet.Range("C3"), Microsoft.Office.Interop.Excel.Range)
            crange.Value2 = sSetibasyo

            ''''設置日時
            crange = CType(sheet.Range("C4"), Microsoft.Office.Interop.Excel.Range)
            crange.Value2 = sTenJisibi

            ''''点検者
            crange = CType(sheet.Range("C5"), Microsoft.Office.Interop.Excel.Range)
            crange.Value2 = sTenkensya

            ''''設置方向
            crange = CType(sheet.Range("K5"), Microsoft.Office.Interop.Excel.Range)
            crange.Value2 = sSetihoukou

            ''''モジュール形式
            crange = CType(sheet.Range("C6"), Microsoft.Office.Interop.Excel.Range)
            crange.Value2 = sModKatasik

            ''''運転開始
            crange = CType(sheet.Range("K6"), Microsoft.Office.Interop.Excel.Range)
            crange.Value2 = sUntenKaisi

            ''''接続件数
            crange = CType(sheet.Range("C7"), Microsoft.Office.Interop.Excel.Range)
            crange.Value2 = sSetuzokNum

            ''''判定機設定
            crange = CType(sheet.Range("K7"), Microsoft.Office.Interop.Excel.Range)
			' The K7 text is derived from grdGridData, so the grid field must already be set when
			' this runs.
			crange.Value2 = ExcelOutSokteikiInfoGet()

			ReleaseCom(crange)

		Catch ex As Exception

			ReleaseCom(crange)
			Throw
		End Try

	End Sub
	''' <summary>
	''' 測定データ処理
	''' </summary>
	''' <remarks></remarks>
	Private Sub ExcelOutOutputChartProc_MdDat()

		Dim crange As Microsoft.Office.Interop.Excel.Range = Nothing

		Try
			'データテーブル
			Dim strDataTbl(9, 14) As Object
			' strDataTbl has 10 rows and 15 columns, exactly the size of A11:O20, so at most ten
			' output rows can be placed.
			Dim iTw As Integer, iIw As Integer, iDw As Integer, iRowMax As Integer

			'データグリッドの数
			Dim strSerial As String
			Dim strDat_day As String
			Dim strDat_ichi As String
            Dim strVoc_ck As String
            Dim strPm_ck As String
            Dim strFF_ck As String
            Dim strRs_ck As String

            Dim strDat_syugou_SF As String
            Dim strDat_name_SF As String
            Dim strDat_ms As String
            Dim strDat_tenk As String

            Dim strDat_Mak As String
            Dim strDat_GATE As String
            Dim strDat_GATEv As String
            Dim strDat_WGATE As String
            Dim strDat_SZ As String

            Dim iDataCount As Integer = 0
			Dim bflg As Boolean = False
			Dim strWork(14) As String

			iRowMax = grdGridData.RowCount

			' Every cell starts as an empty string, so unused rows write blanks over the
			' template's contents.
			For iTw = 0 To 9
				For iIw = 0 To 14
					strDataTbl(iTw, iIw) = ""
				Next
			Next

			' iDataCount counts output rows and serves as the row index into strDataTbl; the grid
			' is scanned in display order.
			For iDw = 0 To iRowMax - 1
				bflg = False
				'未測定のレコードを出力しない
				For iIw = 0 To 3
					' A row counts as measured when any of cells 2 to 5 converts to True; for
					' example, False, True, False, False sets bflg, while all False skips the row.
					If CBool(grdGridData.Rows(iDw).Cells(2 + iIw).Value) = True Then bflg = True
				Next
				If bflg = True Then
                    With grdGridData.Rows(iDw)
                        ' Cells 14, 13 and 12 supply the serial, the file name and the position
                        ' that are passed to csvSokteiDatRead; the Header4 values are read from
                        ' csvData only after it returns True.
                        strSerial = CStr(.Cells(14).Value)
                        strDat_day = CStr(.Cells(13).Value)
                        strDat_ichi = CStr(.Cells(12).Value)
                        strDat_name_SF = CStr(.Cells(8).Value)
                        strDat_syugou_SF = CStr(.Cells(9).Value)
                        strDat_Mak = CStr(.Cells(10).Value)
                        strVoc_ck = CStr(.Cells(11).Value)
                        strPm_ck = CStr(.Cells(7).Value)
						'未測定のレコードを出力しない
						If clsGra.csvSokteiDatRead(csvData, strDat_ichi, strSerial, strDat_day) = True Then
							' Header4 entries 7 to 10, 13, 14, 16 and 17 are the measurement
							' file's header values used in the table.
							strDat_tenk = csvData.Header4(7)
							strDat_ms = csvData.Header4(8)
							strDat_GATE = csvData.Header4(9)
							strDat_GATEv = csvData.Header4(10)
                            strDat_WGATE = csvData.Header4(13)
                            strDat_SZ = csvData.Header4(14)
                            strFF_ck = csvData.Header4(16)
                            strRs_ck = csvData.Header4(17)

                            ' Only an upper-case ".CSV" is removed, since Replace is
                            ' case-sensitive; a name ending in ".csv" is kept whole.
                            strDat_day = strDat_day.Replace(".CSV", "")
                            ' This sets the column order A to O. SZ is placed before WGATE and Rs
                            ' before FF, which differs from their order in Header4.
                            strWork = New String(14) {strSerial, strDat_day, strDat_name_SF, strDat_syugou_SF, strDat_tenk, strDat_ms, strDat_GATE, strDat_GATEv, strDat_SZ, strDat_WGATE, strRs_ck, strFF_ck, strDat_Mak, strVoc_ck, strPm_ck}
                            For iIw = 0 To 14
								strDataTbl(iDataCount, iIw) = strWork(iIw)
							Next
						End If
						' The counter advances for every measured row, even when csvSokteiDatRead
						' returns False, so such a row stays blank and the next one goes below it.
						iDataCount = iDataCount + 1
					End With
				End If
			Next

			' Assigning a two-dimensional Object array to Value2 writes the whole block in one COM
			' call.
			crange = CType(sheet.Range("A11:O20"), Microsoft.Office.Interop.Excel.Range)
			crange.Value2 = strDataTbl
			ReleaseCom(crange)

		Catch ex As Exception
			ReleaseCom(crange)
			Throw
		End Try

	End Sub

	''' <summary>
	''' エクセルデータシート作成
	''' </summary>
	''' <remarks></remarks>
	Private Sub ExcelOutOutputDataProc()

		' Worksheet 2 receives the same station table twice: the _sk values at A4:K23 first, then
		' the _kj values at A27:K46.
		Try

			'①測定データ
			ExcelOutOutputDataProc_SokDat()

			'②機種データ
			ExcelOutOutputDataProc_KizDat()

		Catch ex As Exception
			Throw
		End Try

	End Sub
	''' <summary>
	''' 測定データ
	''' </summary>
	''' <remarks></remarks>
	Private Sub ExcelOutOutputDataProc_SokDat()

		Try

			ExcelOutOutputDataProc_ComDat(False)

		Catch ex As Exception
			Throw
		End Try

	End Sub
	''' <summary>
	''' 機種データ
	''' </summary>
	''' <remarks></remarks>
	Private Sub ExcelOutOutputDataProc_KizDat()

		Try

			ExcelOutOutputDataProc_ComDat(True)

		Catch ex As Exception
			Throw
		End Try

	End Sub
	''' <summary>
	''' 測定＆機種データ
	''' </summary>
	''' <remarks></remarks>
	Private Sub ExcelOutOutputDataProc_ComDat(ByVal bStcDsp As Boolean)

		' bStcDsp selects both the clsGraph arrays (the _kj arrays when True, the _sk arrays when
		' False) and the target range.
		Dim crange As Microsoft.Office.Interop.Excel.Range = Nothing

		Try

			Dim strDat_ST As String
			Dim strDat_day As String
			Dim strDat_serial As String
            Dim strDat_syugou As String
            Dim strDat_Voc_kj As String
            Dim strDat_Isc_kj As String
            Dim strDat_Pm_kj As String
            Dim strDat_FF_kj As String
            Dim strDat_Rs_kj As String
            Dim strDat_RStNum As String
            Dim strDat_REtc As String

            Dim iTw As Integer, iIw As Integer
            Dim strWork(10) As String

            ' The array has 20 rows and 11 columns to match A4:K23 and A27:K46; rows beyond the
            ' station count stay Nothing and write empty cells.
            Dim strDataTbl(19, 10) As Object '各行のデータ

            For iTw = 0 To grdGridSyosai.RowCount - 1

                With grdGridSyosai.Rows(iTw)

                    ' Station labels follow the grid row, so row 0 becomes ST1.
                    strDat_ST = "ST" & (iTw + 1).ToString
                    ' Cell 1 holds a 1-based row number into grdGridData; for example, "3" selects
                    ' Rows(2). A non-numeric value makes Integer.Parse throw, and that exception
                    ' is rethrown.
                    strDat_RStNum = CStr(.Cells(1).Value)
                    ' Here cell 14 of the referenced row goes to strDat_day and cell 13 to
                    ' strDat_serial, and .CSV is then stripped from the cell 13 value.
                    strDat_day = CStr(grdGridData.Rows(Integer.Parse(strDat_RStNum) - 1).Cells(14).Value)
                    strDat_serial = CStr(grdGridData.Rows(Integer.Parse(strDat_RStNum) - 1).Cells(13).Value)
                    strDat_serial = strDat_serial.Replace(".CSV", "")
                    strDat_syugou = CStr(.Cells(2).Value)

                    If bStcDsp Then
                        ' The clsGra arrays are indexed by the grdGridSyosai row index, so they
                        ' must be in the same order as the grid rows.
                        strDat_Voc_kj = clsGra.sVoc_kj(iTw)
                        strDat_Isc_kj = clsGra.sIsc_kj(iTw)
                        strDat_Pm_kj = clsGra.sPm_kj(iTw)
                        strDat_FF_kj = clsGra.sFF_kj(iTw)
                        strDat_Rs_kj = clsGra.sRs_kj(iTw)
                    Else
                        strDat_Voc_kj = clsGra.sVoc_sk(iTw)
                        strDat_Isc_kj = clsGra.sIsc_sk(iTw)
                        strDat_Pm_kj = clsGra.sPm_sk(iTw)
                        strDat_FF_kj = clsGra.sFF_sk(iTw)
                        strDat_Rs_kj = clsGra.sRs_sk(iTw)
                    End If

                    strDat_REtc = CStr(.Cells(10).Value)   '測定条件
                    ' strDat_RStNum is reused: its row-number value was consumed above, and from
                    ' here it carries cell 15 into column K.
                    strDat_RStNum = CStr(.Cells(15).Value)   '機種情報

                    ' Column order: station label, day, serial, group, Voc, Isc, Pm, FF, Rs,
                    ' measurement condition, model information.
                    strWork = New String(10) {strDat_ST, strDat_day, strDat_serial, strDat_syugou, strDat_Voc_kj, strDat_Isc_kj, strDat_Pm_kj, strDat_FF_kj, strDat_Rs_kj, strDat_REtc, strDat_RStNum}
                    For iIw = 0 To 10
                        strDataTbl(iTw, iIw) = strWork(iIw)
                    Next

                End With

            Next

            If bStcDsp Then
                crange = CType(sheet.Range("A27:K46"), Microsoft.Office.Interop.Excel.Range)
                crange.Value2 = strDataTbl
            Else
                crange = CType(sheet.Range("A4:K23"), Microsoft.Office.Interop.Excel.Range)
                crange.Value2 = strDataTbl
            End If

            ReleaseCom(crange)

        Catch ex As Exception
			ReleaseCom(crange)

			Throw
		End Try

	End Sub

	''' <summary>
	'''座標シート作成
	''' </summary>
	''' <remarks></remarks>
	Private Sub ExcelOutOutputZahyoProc()

		' Worksheet 4 receives a bounds block, a head block and three point blocks, at A6, BA6 and
		' DA6. Each station takes two columns, Y then X.
		Dim crange As Microsoft.Office.Interop.Excel.Range = Nothing

		Try

			Dim iStCounter As Integer, iPtCounter As Integer

			Dim iSizeincrement As Integer = 100

			Dim sMaxIVx As Single = 0
			' Minima start at 99999.9 and maxima at 0, so any real point lowers a minimum; a curve
			' with no positive value leaves its maximum at 0.
			Dim sMinIVx As Single = 99999.9
			Dim sMaxIVy As Single = 0
			Dim sMinIVy As Single = 99999.9
			Dim sMaxPVx As Single = 0
			Dim sMinPVX As Single = 99999.9
			Dim sMaxPVy As Single = 0
			Dim sMinPVY As Single = 99999.9
			Dim sMaxSTCx As Single = 0
			Dim sMinSTCx As Single = 99999.9
			Dim sMaxSTCy As Single = 0
			Dim sMinSTCy As Single = 99999.9

			Dim iStaXposi As Integer = 1
			Dim iStaYposi As Integer = 1

			Dim vBase(4, 3) As Object 'Base領域(1,4)×5行
			Dim vHead(1, 2) As Object 'Head領域(1,3)×2行
			Dim vDatI(1, 1) As Object 'Data領域(1,2)×2行
			Dim vDatP(1, 1) As Object 'Data領域(1,2)×2行
			Dim vDatS(1, 1) As Object 'Data領域(1,2)×2行

			' iStCounter is the station count, one station per grdGridSyosai row.
			iStCounter = grdGridSyosai.RowCount

			iSizeincrement = 100
			' Each array gets 102 rows (0 to 101) and two columns per station; the second ZahyoOut
			' pass enlarges it when a curve needs more rows.
			ReDim vDatI(iSizeincrement + 1, iStCounter * 2 - 1)
			ReDim vDatP(iSizeincrement + 1, iStCounter * 2 - 1)
			ReDim vDatS(iSizeincrement + 1, iStCounter * 2 - 1)

			' This first pass, with bMaxCalEn True, only fills the ByRef minima and maxima for
			' chart kinds 0, 1 and 2; the arrays are not written.
			Call ExcelOutOutputZahyoProc_ZahyoOut(iStCounter, iSizeincrement, 0, sMaxIVx, sMinIVx, sMaxIVy, sMinIVy, True, iStaXposi, iStaYposi, vDatI)
			Call ExcelOutOutputZahyoProc_ZahyoOut(iStCounter, iSizeincrement, 1, sMaxPVx, sMinPVX, sMaxPVy, sMinPVY, True, iStaXposi, iStaYposi, vDatP)
			Call ExcelOutOutputZahyoProc_ZahyoOut(iStCounter, iSizeincrement, 2, sMaxSTCx, sMinSTCx, sMaxSTCy, sMinSTCy, True, iStaXposi, iStaYposi, vDatS)

			'①Base領域出力(5行)

			'I-V用
			vBase(0, 0) = sMinIVx   'X最小
			vBase(0, 1) = sMaxIVx   'X最大
			vBase(0, 2) = sMinIVy   'Y最小
			vBase(0, 3) = sMaxIVy   'Y最大

			'PV用
			vBase(1, 0) = sMinPVX   'X最小
			vBase(1, 1) = sMaxPVx   'X最大
			vBase(1, 2) = sMinPVY   'Y最小
			vBase(1, 3) = sMaxPVy   'Y最大

			'STC用
			vBase(2, 0) = sMinSTCx   'X最小
			vBase(2, 1) = sMaxSTCx   'X最大
			vBase(2, 2) = sMinSTCy   'Y最小
			vBase(2, 3) = sMaxSTCy   'Y最大

			'STC用
			vBase(3, 0) = Math.Max(sMinIVx, sMinSTCx)   'X最小
			' Index 3 is the overlap of the I-V and STC ranges, using the larger minimum and the
			' smaller maximum. For example, I-V x 0–40 with STC x 5–45 gives 5 to 40; index 4 does
			' the same for I-V and P-V.
			vBase(3, 1) = Math.Min(sMaxIVx, sMaxSTCx)   'X最大
			vBase(3, 2) = Math.Max(sMinIVy, sMinSTCy)   'Y最小
			vBase(3, 3) = Math.Min(sMaxIVy, sMaxSTCy)   'Y最大

			'STC用
			vBase(4, 0) = Math.Max(sMinIVx, sMinPVX)   'X最小
			vBase(4, 1) = Math.Min(sMaxIVx, sMaxPVx)   'X最大
			vBase(4, 2) = Math.Max(sMinIVy, sMinPVY)   'Y最小
			vBase(4, 3) = Math.Min(sMaxIVy, sMaxPVy)   'Y最大

			' A1:D5 matches vBase's 5 rows by 4 columns.
			crange = CType(sheet.Range("A1:D5"), Microsoft.Office.Interop.Excel.Range)
			crange.Value2 = vBase
			ReleaseCom(crange)

			'②Head領域出力(2行)
			vHead(0, 0) = iStCounter 'ST数
			vHead(0, 1) = ""        'モジュール形式
			vHead(0, 2) = ""        '警告区間データ数
			' The I-V flag is 1 only when both the I-V and the measurement-condition checks are
			' set; P-V and basic characteristics each depend on their own check only.
			If bchkIVTokuseiSetei_Checked And bchkSokuTokuseiSetei_Checked Then
				vHead(1, 0) = 1      'I-V設定
			Else
				vHead(1, 0) = 0      'I-V設定
			End If
			If bchkPVTokuseiSetei_Checked Then
				vHead(1, 1) = 1      'P-V設定
			Else
				vHead(1, 1) = 0      'P-V設定
			End If
			If bchkKisoTokuseiSetei_Checked Then
				vHead(1, 2) = 1      '基礎特性設定
			Else
				vHead(1, 2) = 0      '基礎特性設定
			End If

			crange = CType(sheet.Range("F1:H2"), Microsoft.Office.Interop.Excel.Range)
			crange.Value2 = vHead
			ReleaseCom(crange)

			'③データ領域について
			'1行目:STxの基準位置を出力(StYposistion)
			'2行目:(LineKind;(LineStが0,1;X,Y軸が0,1):(データ数(1行目) f) の対応で出力)
			iStaXposi = 1
			iStaYposi = 0
			' Row 0 holds the station title above the Y column, and row 1 the axis names, Y column
			' first; station 0 uses columns 0 and 1, and station 1 uses columns 2 and 3.
			For iStCounter = 0 To grdGridSyosai.RowCount - 1
                'Start座標設定
                vDatI(iStaXposi - 1, iStCounter * 2 + iStaYposi) = "【I-V特性】ST" & (iStCounter + 1).ToString
				vDatI(iStaXposi, iStCounter * 2 + iStaYposi) = "電流"
				vDatI(iStaXposi, iStCounter * 2 + 1 + iStaYposi) = "電圧"
			Next

			iStaXposi = 1
			iStaYposi = 0
			For iStCounter = 0 To grdGridSyosai.RowCount - 1
                'Start座標設定
                vDatP(iStaXposi - 1, iStCounter * 2 + iStaYposi) = "【P-V特性】ST" & (iStCounter + 1).ToString
				vDatP(iStaXposi, iStCounter * 2 + iStaYposi) = "電力"
				vDatP(iStaXposi, iStCounter * 2 + 1 + iStaYposi) = "電圧"
			Next

			iStaXposi = 1
			iStaYposi = 0
			For iStCounter = 0 To grdGridSyosai.RowCount - 1
                'Start座標設定
                vDatS(iStaXposi - 1, iStCounter * 2 + iStaYposi) = "【STC換算】ST" & (iStCounter + 1).ToString
				vDatS(iStaXposi, iStCounter * 2 + iStaYposi) = "電流"
				vDatS(iStaXposi, iStCounter * 2 + 1 + iStaYposi) = "電圧"
			Next
			' After a For loop ends, its variable is one past the end value, so iStCounter equals
			' the station count again; the range calls below rely on this.
			iStaXposi = 2
			iStaYposi = 0
			' The second pass writes points from row 2 and returns the largest point count across
			' stations.
			iPtCounter = ExcelOutOutputZahyoProc_ZahyoOut(iStCounter, iSizeincrement, 0, sMaxIVx, sMinIVx, sMaxIVy, sMinIVy, False, iStaXposi, iStaYposi, vDatI)

			' The range ends at the last station's X column and at row iPtCounter+7. For example,
			' 2 stations give index 3 (column D) and 120 points give row 127, so A6:D127 covers
			' array rows 0 to 121.
			crange = CType(sheet.Range("A6:" & Num_ColName_chg(iStCounter * 2 - 1) & (iPtCounter + 7).ToString), Microsoft.Office.Interop.Excel.Range)
			crange.Value2 = vDatI
			ReleaseCom(crange)

			iStaXposi = 2
			iStaYposi = 0
			iPtCounter = ExcelOutOutputZahyoProc_ZahyoOut(iStCounter, iSizeincrement, 1, sMaxPVx, sMinPVX, sMaxPVy, sMinPVY, False, iStaXposi, iStaYposi, vDatP)

			' The P-V block starts at BA (index 52), so its end column is offset by 52, and STC
			' starts at DA (index 104); Num_ColName_chg handles indexes only up to 207.
			crange = CType(sheet.Range("BA6:" & Num_ColName_chg(iStCounter * 2 - 1 + 52) & (iPtCounter + 7).ToString), Microsoft.Office.Interop.Excel.Range)
			crange.Value2 = vDatP
			ReleaseCom(crange)

			iStaXposi = 2
			iStaYposi = 0
			iPtCounter = ExcelOutOutputZahyoProc_ZahyoOut(iStCounter, iSizeincrement, 2, sMaxSTCx, sMinSTCx, sMaxSTCy, sMinSTCy, False, iStaXposi, iStaYposi, vDatS)

			crange = CType(sheet.Range("DA6:" & Num_ColName_chg(iStCounter * 2 - 1 + 104) & (iPtCounter + 7).ToString), Microsoft.Office.Interop.Excel.Range)
			crange.Value2 = vDatS
			ReleaseCom(crange)

		Catch ex As Exception
			ReleaseCom(crange)
			Throw
		End Try

	End Sub
    ''' <summary>
    ''' 座標出力処理
    ''' </summary>
    ''' <param name="StCounter"></param>
    ''' <param name="PtCounter"></param>
    ''' <param name="iChartKind"></param>
    ''' <param name="sMaxX"></param>
    ''' <param name="sMinX"></param>
    ''' <param name="sMaxY"></param>
    ''' <param name="sMinY"></param>
    ''' <param name="bMaxCalEn"></param>
    ''' <param name="iStaXposi"></param>
    ''' <param name="iStaYposi"></param>
    ''' <param name="value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ExcelOutOutputZahyoProc_ZahyoOut(ByVal StCounter As Integer, ByVal PtCounter As Integer, ByVal iChartKind As Integer, _
                                                ByRef sMaxX As Single, ByRef sMinX As Single, ByRef sMaxY As Single, ByRef sMinY As Single, _
                                                ByVal bMaxCalEn As Boolean, ByVal iStaXposi As Integer, ByVal iStaYposi As Integer, ByRef value(,) As Object) As Integer

        ' Works in two modes. With bMaxCalEn True it only updates the ByRef bounds; with False it
        ' writes each station's points into value and returns the largest point count, or -1 when
        ' there are no stations. PtCounter arrives as a capacity and is overwritten with each
        ' station's point count.
        Dim i As Integer, j As Integer
        Dim dX(1) As Double, dY(1) As Double
        Dim sX As Single, sY As Single

        Dim iMaxPtCounter As Integer = -1
        Dim iRet As Integer

        Try

            ' Bounds run across stations locally and are copied to the ByRef outputs after each
            ' station that is counted, so the outputs cover every counted station.
            Dim sMaxpX As Single = 0
            Dim sMinpX As Single = 99999.9
            Dim sMaxpY As Single = 0
            Dim sMinpY As Single = 99999.9
            For i = 0 To StCounter - 1

                Select Case iChartKind

                    Case 0 'I-V
                        PtCounter = clsGra.RefSokZahyoPtNum(i)
                        ' ReDim Preserve sizes dX and dY to PtCounter+1 elements, and only the
                        ' first PtCounter of them are filled.
                        ReDim Preserve dX(PtCounter), dY(PtCounter)
                        For j = 0 To PtCounter - 1
                            clsGra.RefSokZahyo(i, j, sX, sY)
                            dX(j) = sX
                            dY(j) = sY
                        Next

                    Case 1 'P-V
                        PtCounter = clsGra.RefSokZahyoPtNum(i)
                        ReDim Preserve dX(PtCounter), dY(PtCounter)
                        For j = 0 To PtCounter - 1
                            clsGra.RefSokZahyo(i, j, sX, sY)
                            dX(j) = sX
                            dY(j) = sY
                            ' P-V turns each point into Y times X; for example, X 30 and Y 5 give
                            ' 150.
                            dY(j) = dY(j) * dX(j)
                        Next

                    Case 2 'STC
                        ' A cell 12 value of "1" fills the STC points with zeros instead of
                        ' reading RefKizZahyo; the point count still comes from RefKizZahyoPtNum.
                        If grdGridSyosai.Rows(i).Cells(12).Value = "1" Then
                            PtCounter = clsGra.RefKizZahyoPtNum(i)
                            ReDim Preserve dX(PtCounter), dY(PtCounter)
                            For j = 0 To PtCounter - 1
                                dX(j) = 0 : dY(j) = 0
                            Next
                        Else
                            PtCounter = clsGra.RefKizZahyoPtNum(i)
                            ReDim Preserve dX(PtCounter), dY(PtCounter)
                            For j = 0 To PtCounter - 1
                                clsGra.RefKizZahyo(i, j, sX, sY)
                                dX(j) = sX
                                dY(j) = sY
                            Next
                        End If

                End Select

                'Min,Max取得
                If bMaxCalEn = True Then
                    Dim iKizOnOff As Integer
                    ' Cell 12 must parse as an integer for every chart kind, or Integer.Parse
                    ' throws. For STC, any non-zero value leaves that station out of the bounds,
                    ' so "2" reads real points but does not count toward them.
                    iKizOnOff = Integer.Parse(grdGridSyosai.Rows(i).Cells(12).Value)
                    If iChartKind = 2 And iKizOnOff <> 0 Then
                    Else
                        For j = 0 To PtCounter - 1
                            sMaxpX = Math.Max(sMaxpX, dX(j))
                            sMinpX = Math.Min(sMinpX, dX(j))
                            sMaxpY = Math.Max(sMaxpY, dY(j))
                            sMinpY = Math.Min(sMinpY, dY(j))
                        Next
                        sMaxX = sMaxpX
                        sMinX = sMinpX
                        sMaxY = sMaxpY
                        sMinY = sMinpY
                    End If
                    'Min,Max取得以外
                Else
                    ' When a station's points would not fit below the two label rows, value is
                    ' replaced by a copy with PtCounter+2 rows that keeps every existing cell;
                    ' because value is ByRef, the caller's array changes too. For example, rows 0
                    ' to 101 and 120 points give rows 0 to 121.
                    If PtCounter + 1 > UBound(value, 1) Then
                        Dim newValue(PtCounter + 1, StCounter * 2 - 1) As Object
                        For iRw As Integer = 0 To UBound(value, 1)
                            For iCl As Integer = 0 To UBound(value, 2)
                                newValue(iRw, iCl) = value(iRw, iCl)
                            Next
                        Next
                        value = newValue
                    End If
                    For j = 0 To PtCounter - 1
                        ' X goes in the station's second column and Y in its first, matching the
                        ' axis labels written by ExcelOutOutputZahyoProc.
                        value(j + iStaXposi, i * 2 + 1 + iStaYposi) = dX(j) 'X座標
                        value(j + iStaXposi, i * 2 + iStaYposi) = dY(j) 'Y座標
                    Next
                    ' With iStaXposi at 2, row 0 of the X column receives the point count, beside
                    ' the station title in the Y column.
                    value(iStaXposi - 2, i * 2 + 1 + iStaYposi) = PtCounter
                    iMaxPtCounter = Math.Max(iMaxPtCounter, PtCounter)
                End If

            Next

            iRet = iMaxPtCounter

        Catch ex As Exception
            iRet = -1
            Throw
        End Try

        Return iRet

    End Function

    ''' <summary>
    ''' 判定機設定値取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ExcelOutSokteikiInfoGet() As String
        Dim ret As String

        Try

            ' Uses the same measured-row rule as the table writer (any of cells 2 to 5 True). Cell
            ' 21 "1000" sets bit 1 and "500" sets bit 2; other values add nothing.
            Dim sHantei As String = ""
            Dim iHanteiBits As Integer = 0
            For i = 0 To grdGridData.RowCount - 1

                If CBool(grdGridData.Rows(i).Cells(2).Value) Or _
                    CBool(grdGridData.Rows(i).Cells(3).Value) Or _
                    CBool(grdGridData.Rows(i).Cells(4).Value) Or _
                    CBool(grdGridData.Rows(i).Cells(5).Value) Then
                    sHantei = grdGridData.Rows(i).Cells(21).Value

                    If sHantei = "1000" Then
                        iHanteiBits = iHanteiBits Or &H1
                    ElseIf sHantei = "500" Then
                        iHanteiBits = iHanteiBits Or &H2
                    End If

                End If
            Next

            ' Exactly one kind gives LanguageItemList(612) or (613), both give (614), and none
            ' gives an empty string; for example, rows with "1000" and "500" give &H3 and
            ' therefore 614.
            If iHanteiBits = &H1 Then
                ret = clsLanguage.LanguageItemList(612)
            ElseIf iHanteiBits = &H2 Then
                ret = clsLanguage.LanguageItemList(613)
            ElseIf iHanteiBits = &H3 Then
                ret = clsLanguage.LanguageItemList(614)
            Else
                ret = ""
            End If

        Catch ex As Exception
            ret = ""
            Throw
        End Try

        Return ret

    End Function

    ''' <summary>
    ''' 数値から座標変換
    ''' </summary>
    ''' <param name="iNum"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function Num_ColName_chg(ByVal iNum As Integer) As String
        Dim ret As String
        Try

            Dim tmp As String = ""

            ' Converts a zero-based column index to an Excel column name using &H41 ("A") as the
            ' base letter: 0 → A, 27 → AB, 53 → BB, 105 → DB. Indexes below 0 or above 207 produce
            ' an empty string.
            If 0 <= iNum And iNum <= 25 Then
                tmp = Chr(&H41 + iNum)
            ElseIf 26 <= iNum And iNum <= 51 Then
                tmp = "A" & Chr(&H41 + iNum - 26)
            ElseIf 52 <= iNum And iNum <= 77 Then
                tmp = "B" & Chr(&H41 + iNum - 52)
            ElseIf 78 <= iNum And iNum <= 103 Then
                tmp = "C" & Chr(&H41 + iNum - 78)
            ElseIf 104 <= iNum And iNum <= 129 Then
                tmp = "D" & Chr(&H41 + iNum - 104)
            ElseIf 130 <= iNum And iNum <= 155 Then
                tmp = "E" & Chr(&H41 + iNum - 130)
            ElseIf 156 <= iNum And iNum <= 181 Then
                tmp = "F" & Chr(&H41 + iNum - 156)
            ElseIf 182 <= iNum And iNum <= 207 Then
                tmp = "G" & Chr(&H41 + iNum - 182)
            End If

            ret = tmp

        Catch ex As Exception
            ret = ""
            Throw
        End Try

        Return ret

    End Function

    ''' <summary>
    ''' グラフ追加処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ExcelOutOutputChartProc_chartAdd()

        Try

            'グラフ追加処理
            ExcelOutOutputChartProc_chartAdd_WvSet()

        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Wvフォーム作成
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ExcelOutOutputChartProc_chartAdd_WvSet()

        ' Application.Run calls the CreateChart macro of the open book by the fixed name
        ' work.xlsm, so it works only between the Open and the Close in ExcelOutOutputAllProc.
        Try

            ''②Wvフォーム追加
            app.Run("work.xlsm" & "!" & "CreateChart")

        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' エクセルブックOpen
    ''' </summary>
    ''' <param name="fileNamePath">対象ドキュメントファイル保存先</param>
    ''' <remarks></remarks>
    Private Sub ExcelOutOutputOpenProc(ByVal fileNamePath As String)

        ' Opens the finished file in a second Excel instance and makes it visible. Quit is not
        ' called on success, so that instance stays open for the user after its wrappers are
        ' released, while the catch closes the book and quits.
        Dim appnew As Microsoft.Office.Interop.Excel.Application = Nothing
        Dim booknew As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim booksnew As Microsoft.Office.Interop.Excel.Workbooks = Nothing
        Dim sheetnew As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim sheetsnew As Microsoft.Office.Interop.Excel.Sheets = Nothing

        Try
            'ドキュメントOpen
            appnew = New Microsoft.Office.Interop.Excel.Application
            booksnew = CType(appnew.Workbooks, Microsoft.Office.Interop.Excel.Workbooks)
            booknew = CType(booksnew.Open(fileNamePath), Microsoft.Office.Interop.Excel.Workbook)

            sheetsnew = CType(booknew.Worksheets, Microsoft.Office.Interop.Excel.Sheets)
            sheetnew = CType(sheetsnew.Item(1), Microsoft.Office.Interop.Excel.Worksheet)

            '最前面表示
            appnew.Visible = True

            ReleaseCom(sheetnew)
            ReleaseCom(sheetsnew)
            ReleaseCom(booknew)
            ReleaseCom(booksnew)
            ReleaseCom(appnew)

        Catch ex As Exception

            'エラー時解放
            ReleaseCom(sheetnew)
            ReleaseCom(sheetsnew)
            If booknew IsNot Nothing Then booknew.Close()
            ReleaseCom(booknew)
            ReleaseCom(booksnew)

            If appnew IsNot Nothing Then appnew.Quit()
            ReleaseCom(appnew)

            Throw
        End Try

    End Sub
End Class
