''' <summary>
''' This form lets the user pick a customer, list that customer's measurement CSV records in a grid,
''' tick some of them, choose a card drive, and copy the ticked files to that drive. The handlers
''' pass data to each other only through controls. btnKokyaku_Click fills txtKNo and txtName.
''' btnDisp_Click reads txtKNo and builds grid rows whose hidden columns 2 and 3 hold the folder and
''' file name. btnDriveSel_Click fills txtCardPas. btnOutputCSV_Click reads the ticked rows and
''' txtCardPas and copies each file through CopyCsvToSDCard. Every outcome is reported through
''' MsgOut on lblMsg, so a customer must be chosen and listed, and a drive chosen, before output
''' succeeds.
''' </summary>
Public Class frmOutPutCsv

    ''' <summary>
    ''' Holds the grid's own vertical scroll bar, found among the grid's child controls in Load, so
    ''' that vsBarCsvOut_VisibleChanged can move it and show it again.
    ''' </summary>
    Private vsBarCsvOut As System.Windows.Forms.VScrollBar

    ''' <summary>
    ''' 言語パック選択を反映する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmOutPutCsv_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' Every caption is read from clsLanguage.LanguageItemList by a fixed index, so changing an
        ' index here shows a different entry of the language list.
        Me.Text = CType(clsLanguage.LanguageItemList(41), String)                   'フォームタイトル
        Me.Label1.Text = CType(clsLanguage.LanguageItemList(51), String)            '基本項目タイトル
        Me.Label2.Text = CType(clsLanguage.LanguageItemList(43), String)            '測定データの書き込みタイトル
        Me.Label3.Text = CType(clsLanguage.LanguageItemList(42), String)            '登録済顧客リストタイトル
        Me.GridIchiran.Columns(0).HeaderText = CType(clsLanguage.LanguageItemList(44), String)          '一覧のタイトル
        Me.GridIchiran.Columns(1).HeaderText = CType(clsLanguage.LanguageItemList(45), String)
        Me.GridIchiran.Columns(2).HeaderText = CType(clsLanguage.LanguageItemList(46), String)
        Me.GridIchiran.Columns(3).HeaderText = CType(clsLanguage.LanguageItemList(47), String)
        Me.GridIchiran.Columns(4).HeaderText = CType(clsLanguage.LanguageItemList(48), String)
        Me.GridIchiran.Columns(5).HeaderText = CType(clsLanguage.LanguageItemList(49), String)
        Me.GridIchiran.Columns(6).HeaderText = CType(clsLanguage.LanguageItemList(50), String)
        Me.btnKokyaku.Text = CType(clsLanguage.LanguageItemList(52), String)        　　'ボタンタイトル
        Me.btnDriveSel.Text = CType(clsLanguage.LanguageItemList(56), String)
        Me.btnDisp.Text = CType(clsLanguage.LanguageItemList(53), String)
        Me.btnAllSelect.Text = CType(clsLanguage.LanguageItemList(29), String)
        Me.btnAllKaijyo.Text = CType(clsLanguage.LanguageItemList(55), String)
        Me.btnOutputCSV.Text = CType(clsLanguage.LanguageItemList(57), String)
        Me.btnClose.Text = CType(clsLanguage.LanguageItemList(58), String)

        ' The three text boxes are disabled, so their values come only from the drive dialog and
        ' the customer dialog.
        Me.txtCardPas.Text = ""
        Me.txtCardPas.BackColor = Color.White
        Me.txtCardPas.Enabled = False

        Me.txtKNo.Text = ""
        Me.txtKNo.Enabled = False
        Me.txtKNo.BackColor = Color.White

        Me.txtName.Text = ""
        Me.txtName.Enabled = False
        Me.txtName.BackColor = Color.White

        'Formのボーダースタイル　変更不能
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle

        'グリッド
        With Me.GridIchiran
            'フォームのコントロール定義
            Dim col As DataGridViewColumn
            ' Sorting is turned off for every column, so rows keep the order in which
            ' btnDisp_Click added them and the No column stays in sequence.
            For Each col In .Columns
                'ソート禁止
                col.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            '書式指定
            '見出しのテキストの配置の設定
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            '行追加の禁止
            .AllowUserToAddRows = False
            'ヘッダー
            .RowHeadersVisible = False
            '複数選択の禁止
            .MultiSelect = False
            '単一選択に制限
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            'ユーザーが行と列のサイズを変更できない
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            'グリッドの抽出データをREADONLYに
            .Columns(0).ReadOnly = True         'No
            ' Column 1 is the only editable column; its tick box is read and written by the
            ' select-all, clear-all and output handlers.
            .Columns(1).ReadOnly = False        'チェックボックス
            ' Hidden columns 2 and 3 keep the raw date folder and file name that
            ' btnOutputCSV_Click reads back to build the copy paths, so these column indexes must
            ' stay in step with that handler.
            .Columns(2).ReadOnly = True         'フォルダ名
            .Columns(2).Visible = False
            .Columns(3).ReadOnly = True         'ファイル名
            .Columns(3).Visible = False
            .Columns(4).ReadOnly = True         '測定日時
            .Columns(5).ReadOnly = True         '時刻
            .Columns(6).ReadOnly = True         '種別
        End With

        'メッセージエリアクリア
        MsgOut(Me.lblMsg, "INFO", CType(clsLanguage.LanguageItemList(59), String))    '書込みする顧客を選択して下さい。

        'VSbar設定
        For Each cControl As Control In Me.GridIchiran.Controls
            ' The grid is searched for a VScrollBar child; the Show call below expects one to have
            ' been found.
            If TypeOf cControl Is VScrollBar Then
                Me.vsBarCsvOut = CType(cControl, VScrollBar)
                ' Mono's grid hides its bar again on every layout, so keeping it shown there never ends.
                If Type.GetType("Mono.Runtime") Is Nothing Then AddHandler Me.vsBarCsvOut.VisibleChanged, AddressOf Me.vsBarCsvOut_VisibleChanged
            End If
        Next
        ' Shows the bar even when the rows fit. Outside Mono, the VisibleChanged handler then
        ' shows it again whenever the grid hides it.
        Me.vsBarCsvOut.Show()

    End Sub

    ''' <summary>
    ''' フォームをアクティブに
    ''' 項目の位置・大きさを設定する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmOutPutCsv_Activated(sender As System.Object, e As System.EventArgs) Handles MyBase.Activated

        ' The fixed size is applied again on every activation, so any size change is undone when
        ' the form regains focus.
        Me.Height = 631
        Me.Width = 510

    End Sub

    ''' <summary>
    ''' 顧客選択を行う
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnKokyaku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKokyaku.Click

        '言語別のインスタンス生成
        Dim dlgK As New dlgKokyaku()
        ' Both dialogs are created whatever the language, only one is shown, and both are disposed
        ' at the end.
        Dim dlgKEN As New dlgKokyakuEN()

        '共通の変数
        Dim dskok As Windows.Forms.DialogResult = DialogResult.Cancel
        Dim KokyakuName As String = String.Empty
        Dim KokyakuCode As String = String.Empty

        ' LanguageType 0 shows dlgKokyaku and 1 shows dlgKokyakuEN. Any other value shows no
        ' dialog, dskok stays Cancel, and the text boxes are left as they were.
        Select Case clsLanguage.LanguageType    '言語設定
            Case 0
                '表示位置の設定
                dlgK.pbTop = Me.Top + 150
                dlgK.pbLeft = Me.Left + 25
                dlgK.ShowDialog()
                dskok = dlgK.DialogResult
                KokyakuName = dlgK.sKokyakuName
                KokyakuCode = dlgK.sKokyakuCode
            Case 1
                '表示位置の設定
                dlgKEN.pbTop = Me.Top + 150
                dlgKEN.pbLeft = Me.Left + 25
                dlgKEN.ShowDialog()
                dskok = dlgKEN.DialogResult
                KokyakuName = dlgKEN.sKokyakuName
                KokyakuCode = dlgKEN.sKokyakuCode
        End Select

        ' Only OK with a non-blank name replaces the selection; Cancel or a blank name keeps the
        ' previous customer.
        If dskok = Windows.Forms.DialogResult.OK Then
            If KokyakuName.Trim() <> String.Empty Then
                Me.txtName.Text = KokyakuName
                Me.txtKNo.Text = KokyakuCode
            End If
        End If

        dlgK.Dispose()
        dlgKEN.Dispose()
        dlgK = Nothing      'つど解放
        dlgKEN = Nothing

    End Sub

    ''' <summary>
    ''' フォームを閉じる
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        'Form本体処理
        Me.Close()                      'フォームを閉じる
        'インスタンス解放
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' 一覧の呼出処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDisp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisp.Click

        Dim cData As New clsDataAccess
        Dim cDef As New clsDefine
        Dim idx As Integer = 0                          '汎用インデックス
        Dim sKanriNo As String = String.Empty           '検索ワード
        ' Both arrays start as one empty string, so if the lookup leaves the first entry empty,
        ' the check below treats it as no matching data.
        Dim sHizukeArray() As String = {""}             '日付
        Dim sJikanArray() As String = {""}               '時刻
        Dim sHizuke As String = String.Empty            '項目編集格納変数(種別コード)
        Dim DataRow As DataGridViewRow                  'グリッドへの書き込み用バッファ

        MsgOut(Me.lblMsg, "INFO", "")                   'メッセージクリア
        Me.Cursor = Cursors.WaitCursor                  '入力中にカーソル変更

        'グリッドデータのクリア
        Me.GridIchiran.Rows.Clear()

        '顧客検索を行う
        If Me.txtKNo.Text.Trim() = "" Then
            '顧客情報が未選択の場合はエラーとする
            '顧客選択を行って下さい。
            MsgOut(Me.lblMsg, "ERR", CType(clsLanguage.LanguageItemList(60), String))
            GoTo LPEND
        Else
            '顧客選択時
            sKanriNo = Me.txtKNo.Text
            ' A True return with an empty first date means no records for this customer. A False
            ' return is a lookup failure, and its message has the customer number appended.
            If cData.GetKeisokuKanri(sKanriNo, sHizukeArray, sJikanArray, frmMain.sArrSokutei) Then
                '該当データがある場合
                If sHizukeArray(0).Length = 0 Then
                    '該当データがない場合
                    MsgOut(Me.lblMsg, "INFO", CType(clsLanguage.LanguageItemList(61), String))  '測定管理番号と同一の情報がありません。
                    GoTo LPEND
                End If
            Else
                '検索エラー
                MsgOut(Me.lblMsg, "ERR", CType(clsLanguage.LanguageItemList(62) & sKanriNo, String))   '測定データの検索に失敗しました。
                GoTo LPEND
            End If
            'データがある場合の処理
            Dim grlp As Integer = 0 'DataGrid行数
            ' Reads sJikanArray with the same index as sHizukeArray, so both arrays must have the
            ' same length.
            For lp1 As Integer = 0 To sHizukeArray.Length - 1

                DataRow = New System.Windows.Forms.DataGridViewRow
                DataRow.CreateCells(Me.GridIchiran)
                With DataRow
                    'Noの設定
                    grlp += 1
                    .Cells(0).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                    .Cells(0).Value = grlp
                    '選択ボックスの設定
                    .Cells(1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    .Cells(1).Value = False
                    'フォルダ名
                    .Cells(2).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ' Column 2 gets the raw folder name used later for copying, while column 4
                    ' shows it converted by clsLanguage.DirDateToDispString.
                    .Cells(2).Value = sHizukeArray(lp1)
                    'ファイル名
                    .Cells(3).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                    .Cells(3).Value = sJikanArray(lp1)
                    '測定日（表示変換）
                    .Cells(4).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    .Cells(4).Value = clsLanguage.DirDateToDispString(sHizukeArray(lp1))
                    '測定時刻（表示用編集）
                    .Cells(5).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    ' The time is built from characters 0-1, 2-3 and 6-7, skipping 4-5: a string
                    ' beginning "abcdefgh" shows "ab:cd:gh". The string needs at least eight
                    ' characters or Substring throws.
                    .Cells(5).Value = sJikanArray(lp1).Substring(0, 2) & ":" &
                                      sJikanArray(lp1).Substring(2, 2) & ":" &
                                      sJikanArray(lp1).Substring(6, 2)
                    'CSV種別
                    sHizuke = sJikanArray(lp1).Substring(sJikanArray(lp1).Length - 8, 2)
                    .Cells(6).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ' The code's position in cDef.P_CsvKind picks the name from
                    ' clsLanguage.P_CsvKindName, so the two arrays must be in the same order. A
                    ' code that is not found leaves the cell blank.
                    idx = Array.IndexOf(cDef.P_CsvKind, sHizuke)
                    If idx >= 0 Then
                        .Cells(6).Value = clsLanguage.P_CsvKindName(idx)
                    Else
                        .Cells(6).Value = ""    '該当なし
                    End If
                    'グリッドに表示
                    Me.GridIchiran.Rows.Add(DataRow)
                End With
            Next lp1

            If grlp > 0 Then
                ' Scrolls back to the first row after a refill; the guard keeps the row index from
                ' being set on an empty grid.
                Me.GridIchiran.FirstDisplayedScrollingRowIndex = 0
            End If

            Me.GridIchiran.Visible = True                           'グリッド表示
            MsgOut(Me.lblMsg, "INFO", CType(clsLanguage.LanguageItemList(63), String))

        End If

LPEND:
        ' Both the normal path and every GoTo from an error reach this label, so the wait cursor
        ' is restored either way.
        cDef = Nothing
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' 一覧の全選択処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnAllSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllSelect.Click

        Dim idx As Integer = 0

        ' Ticks column 1 in every row; on an empty grid the loop runs zero times.
        For idx = 0 To Me.GridIchiran.RowCount - 1
            Me.GridIchiran.Item(1, idx).Value = True
        Next
    End Sub

    ''' <summary>
    ''' 全選択解除処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnAllKaijyo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllKaijyo.Click

        Dim idx As Integer = 0

        For idx = 0 To Me.GridIchiran.RowCount - 1
            ' Clears column 1 in every row, the reverse of btnAllSelect_Click.
            Me.GridIchiran.Item(1, idx).Value = False
        Next

    End Sub

    ''' <summary>
    ''' SDカードドライブを選択する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDriveSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDriveSel.Click

        Dim cFiles As New clsFileIO()
        Dim sDrvName As String = ""      'ドライブ名

        'ドライブ選択ダイアログ表示
        Dim dlgDrv As New dlgDrive()
        dlgDrv.ShowDialog()
        ' pSetDrive is read before the result is checked, but it is used only when the dialog
        ' returned OK.
        sDrvName = dlgDrv.pSetDrive
        ' On OK with a blank drive, the error is shown and the directory check is skipped. On
        ' Cancel, the previous txtCardPas value is kept and still checked below.
        If dlgDrv.DialogResult = Windows.Forms.DialogResult.OK Then
            If sDrvName.Trim <> "" Then
                Me.txtCardPas.Text = sDrvName   '半角変換済
            Else
                MsgOut(Me.lblMsg, "ERR", CType(clsLanguage.LanguageItemList(64), String))  'SDカードを選択して下さい。
                GoTo LPEND
            End If
        End If

        'フォルダ存在チェック
        If cFiles.pfCheckDir(Me.txtCardPas.Text) = False Then
            MsgOut(Me.lblMsg, "ERR", CType(clsLanguage.LanguageItemList(65), String))  'SDカードディレクトリの書込テストを行って下さい。
        Else
            MsgOut(Me.lblMsg, "INFO", CType(clsLanguage.LanguageItemList(66), String))   'データを書込みしますか？
        End If

LPEND:
        cFiles = Nothing    'つど解放

    End Sub

    ''' <summary>
    ''' CSVデータをメモリーカードに出力する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>
    ''' 選択された行のCSVファイルをSDカードのLISTフォルダにコピーする
    ''' </remarks>
    Private Sub btnOutputCSV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOutputCSV.Click

        Dim sCsvPath As String                  'CSVファイルPath
        Dim sSDCardPath As String               'SDカードルートTOP
        Dim sDate As String                     'Date
        Dim sFileName As String                 'FileName
        Dim idx As Integer
        Dim sErrMsg As String = ""              'エラーメッセージ

        Me.Cursor = Cursors.WaitCursor          'カーソル砂時計へ変更
        MsgOut(Me.lblMsg, "INFO", "")           'メッセージ消去

        'SDカードドライブ選択チェック
        If Me.txtCardPas.Text.Trim() = "" Then
            'SDカードを選択して下さい。
            MsgOut(Me.lblMsg, "ERR", CType(clsLanguage.LanguageItemList(67), String))
            GoTo LPEND
        End If

        'チェック個数計算
        Dim iRows As Integer
        iRows = Me.GridIchiran.RowCount
        Dim iCnt As Integer = 0
        ' An empty grid and a grid with no ticked rows show the same message entry.
        If iRows = 0 Then
            'データがない場合はエラー
            MsgOut(Me.lblMsg, "ERR", CType(clsLanguage.LanguageItemList(617), String))
            GoTo LPEND
        End If
        For idx = 0 To Me.GridIchiran.RowCount - 1
            ' Cells are compared with True; btnDisp_Click set every tick cell to False when it
            ' created the row.
            If Me.GridIchiran.Item(1, idx).Value = True Then
                iCnt += 1
            End If
        Next
        If iCnt = 0 Then
            'チェックされていない場合はエラー
            MsgOut(Me.lblMsg, "ERR", CType(clsLanguage.LanguageItemList(617), String))
            GoTo LPEND
        End If

        'SD書込処理に入る
        sCsvPath = Application.StartupPath & "\..\CSV\"         'CSVTOP
        ' LIST\ is appended straight to the drive text, so the text must already end with a
        ' separator: "E:\" gives "E:\LIST\".
        sSDCardPath = Me.txtCardPas.Text & "LIST\"              'SDカード
        For idx = 0 To Me.GridIchiran.RowCount - 1

            ' Ticked rows are copied from top to bottom. The first failure stops the loop with a
            ' message, and files already copied stay on the card.
            If Me.GridIchiran.Item(1, idx).Value = True Then
                'グリッドに表示されている日付、ファイル名を取得する
                sDate = CType(Me.GridIchiran.Item(2, idx).Value, String)
                sFileName = CType(Me.GridIchiran.Item(3, idx).Value, String)
                'コピー失敗時
                If CopyCsvToSDCard(sCsvPath, sSDCardPath, sDate, sFileName, sErrMsg) = False Then
                    'SD書込NG
                    MsgOut(Me.lblMsg, "ERR", CType(clsLanguage.LanguageItemList(69) & sErrMsg & " >" & sCsvPath & "\" & sDate & "\" & sFileName, String))
                    GoTo LPEND
                End If
            End If

        Next

        MsgOut(Me.lblMsg, "INFO", CType(clsLanguage.LanguageItemList(70), String))  '書込み完了

LPEND:
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' CSVファイルをSDカードにコピーする
    ''' </summary>
    ''' <param name="sCsvPath">CSVファイルPath</param>
    ''' <param name="sSDCardPath">CSVコピー先SDカードCSVフォルダPath</param>
    ''' <param name="sDate">CSVファイルが格納されている日付フォルダ</param>
    ''' <param name="sFileName">CSVファイル名</param>
    ''' <param name="sErrMsg">エラーメッセージ</param>
    ''' <returns>True:成功 False:コピー失敗・エラーあり</returns>
    ''' <remarks></remarks>
    Private Function CopyCsvToSDCard(ByVal sCsvPath As String,
                                     ByVal sSDCardPath As String,
                                     ByVal sDate As String,
                                     ByVal sFileName As String,
                                     ByRef sErrMsg As String) As Boolean

        Dim cFiles As New clsFileIO()                   '汎用ユーティリティクラス
        Dim sOrgPath As String                          'コピー元ファイル名PATH
        Dim sCpyPath As String                          'コピー先ファイル名PATH

        ' The result starts as False; only reaching LPSucceed sets True, and every GoTo LPEnd
        ' jumps past it.
        CopyCsvToSDCard = False

        '--------------------------------------------------------
        'SDカードコピー先再確認処理
        '--------------------------------------------------------
        sOrgPath = sCsvPath & sDate & "\" & sFileName           'コピー元PATH
        sCpyPath = sSDCardPath & sDate & "\" & sFileName        'コピー先PATH

        'コピー元データ確認
        If cFiles.pfCheckFile(sOrgPath) = False Then
            'コピー元データが存在しない場合はエラー
            sErrMsg = CType(clsLanguage.LanguageItemList(73) & sFileName, String)
            GoTo LPEnd
        ElseIf cFiles.pfCheckDir(sSDCardPath & sDate) = False Then
            'コピー元データが存在する場合・SDカードにフォルダが存在しない場合
            If cFiles.pfMakeDir(sSDCardPath & sDate) = False Then
                ' If the folder cannot be created, the error message names the card folder and no
                ' copy is attempted.
                sErrMsg = CType(clsLanguage.LanguageItemList(71) & sSDCardPath & "\" & sDate, String)
                GoTo LPEnd              'ディレクトリ作成失敗
            ElseIf cFiles.pfCopyFile(sOrgPath, sCpyPath, True) = True Then
                'コピー実行できた場合
                GoTo LPSucceed
            Else
                'コピー失敗
                sErrMsg = CType(clsLanguage.LanguageItemList(72) & sOrgPath, String)
                GoTo LPEnd              'コピー失敗
            End If
        Else
            'コピー元データが存在する場合・SDカードにフォルダが存在する場合
            If cFiles.pfCopyFile(sOrgPath, sCpyPath, True) = True Then
                'コピー実行できた場合
                GoTo LPSucceed
            Else
                'コピー失敗
                sErrMsg = CType(clsLanguage.LanguageItemList(72) & sOrgPath, String)
                GoTo LPEnd              'コピー失敗
            End If
        End If

' Falls through into LPEnd after setting True, so both labels share the single exit.
LPSucceed:
        CopyCsvToSDCard = True  '成功リターン

LPEnd:

    End Function

    ''' <summary>
    ''' メッセージを表示する
    ''' </summary>
    ''' <param name="objMsg">表示先ラベルオブジェクト</param>
    ''' <param name="sMode">メッセージの種類</param>
    ''' <param name="sMsg">表示するメッセージ</param>
    ''' <remarks></remarks>
    Private Sub MsgOut(ByVal objMsg As Label, ByVal sMode As String, ByVal sMsg As String)
        ' ERR shows red and INFO shows blue, while any other mode shows black; the text is
        ' replaced on each call, so passing "" clears the label.
        Select Case sMode
            Case "ERR"      'エラーの場合
                objMsg.ForeColor = Color.Red
            Case "INFO"      '状況表示
                objMsg.ForeColor = Color.Blue
            Case Else       'その他
                objMsg.ForeColor = Color.Black
        End Select
        objMsg.Text = sMsg
    End Sub

    ''' <summary>
    ''' <b>ScrollBarステータス変化時処理</b>
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>Scrollbarを自動的に表示する</remarks>
    Private Sub vsBarCsvOut_VisibleChanged(sender As Object, e As EventArgs)

        Const SCRBARYADJ As Integer = 2     'Y座標調整値
        Const SCRBARLMG As Integer = 1      '左マージン

        ' Acts only when the bar has just been hidden. Show then raises VisibleChanged again, but
        ' with Visible True, so the handler does not repeat.
        If Not Me.vsBarCsvOut.Visible Then
            'X軸座標 グリッド幅 - スクロールバー幅 - コントロールの左余白調整値
            'Y軸座標 コントロールの上余白
            Me.vsBarCsvOut.Location = New System.Drawing.Point(
                Me.GridIchiran.ClientRectangle.Width - Me.vsBarCsvOut.Width - SCRBARLMG, 1)
            Me.vsBarCsvOut.Size =
                New System.Drawing.Size(Me.vsBarCsvOut.Width, Me.GridIchiran.ClientRectangle.Height - SCRBARYADJ)
            Me.vsBarCsvOut.Show()
        End If
    End Sub

End Class
