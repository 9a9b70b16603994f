' Turns measured current-voltage curve files into detail-grid rows, reference (corrected) curves
' and text values kept for output. Each list row can cover up to four stations.
' setGrid_SokuteiDataOneListChk drives the work: per list row it reads the CSV through
' csvSokteiDatRead, resolves panel coefficients, and adds one detail row per ticked station via
' setGrid_SokuteiDataOneStChk. When coefficients exist and chkKisoData passes, it converts the
' curve in setDataKiso and shows it through setKizunDataDisp. The detail-row index doubles as the
' slot in the shared public arrays: measured and reference plot points, their point counts, and
' the measured (_sk) and reference (_kj) texts. Plot arrays keep one spare trailing element, so
' the count arrays, not the array lengths, give the number of points.
Option Explicit On

Public Class clsGraph
    'インスタンス生成
    Public clsZho As clsZahyouCom
    Dim clsDA As New clsDataAccess

    Dim Hanrei_top As Integer = 23
    Dim Hanrei1_Left As Integer = 660
    Dim Hanrei2_Left As Integer = 745
    Dim Hanrei3_Left As Integer = 845
    Dim Hanrei4_Left As Integer = 925
    Dim GrpboxTop As Integer = 717
    Dim GrpboxLeft As Integer = 460
    Dim clsFIO As New clsFileIO

    ''' <summary>
    ''' Jagged plot arrays indexed by detail-row number (0 to 40). X holds voltages and Y holds
    ''' currents, as passed by setGrid_SokuteiDataOneStChk and setKizunData into SetSokZahyo and
    ''' SetKizZahyo.
    ''' </summary>
    Public clsZComSokteiIvDataX(40)() As Single 'グラフ表示データ(X)のクラス
    Public clsZComSokteiIvDataY(40)() As Single 'グラフ表示データ(Y)のクラス
    Public clsZComKizyunIvDataX(40)() As Single 'グラフ表示データ(X)のクラス
    Public clsZComKizyunIvDataY(40)() As Single 'グラフ表示データ(Y)のクラス

    ''' <summary>
    ''' Point counts per detail-row slot, kept apart from the plot arrays because those arrays end
    ''' with one spare element; the measured count equals the CSV point count iDtCnt.
    ''' </summary>
    Public iGrhPtNumSok(40) As Integer  '測定データポイント数
    Public iGrhPtNumKiz(40) As Integer  '基準データポイント数

    '基準データ出力用
    Public sFF_kj(40) As String
    ''' <summary>
    ''' Reference-curve values as formatted text, one slot per detail row, written by
    ''' ExcelOutOutputStcGet and reset to "-" by ExcelOutOutputStcClr.
    ''' </summary>
    Public sIsc_kj(40) As String
    Public sVoc_kj(40) As String
    Public sPm_kj(40) As String
    Public sIpm_kj(40) As String
    Public sVpm_kj(40) As String
    Public sRs_kj(40) As String

    '測定データ出力用
    Public sFF_sk(40) As String
    ''' <summary>
    ''' Measured values as formatted text, one slot per detail row, written by ExcelOutOutputSokGet
    ''' from the detail cells and reset to "-" by ExcelOutOutputSokClr.
    ''' </summary>
    Public sIsc_sk(40) As String
    Public sVoc_sk(40) As String
    Public sPm_sk(40) As String
    Public sIpm_sk(40) As String
    Public sVpm_sk(40) As String
    Public sRs_sk(40) As String

    '=========================================================================================
    'INFO:   測定基準値高効率判定用
    '=========================================================================================
    Private Function getHirituAll(ByRef dMax As Double, ByRef dMin As Double, dPmax As Double) As Double
        Dim dHirituAll As Double

        Try
            ' dMax and dMin are running bounds that the caller keeps across calls through ByRef; a
            ' negative dPmax leaves both unchanged, and dMin only drops below the value the caller
            ' seeded it with.
            dHirituAll = 0
            If dPmax >= 0 Then
                dMax = Math.Max(dMax, dPmax)
                dMin = Math.Min(dMin, dPmax)
            End If
            ' While either bound is zero the ratio stays 0, which also keeps dMax = 0 out of the
            ' division.
            If dMin = 0 Or dMax = 0 Then
            Else
                ' Smallest over largest power in percent, rounded to one decimal by scaling by 10
                ' before CInt, e.g. dMin 187 and dMax 200 give 935, then 93.5.
                dHirituAll = CInt(dMin / dMax * 100 * 10) / 10
            End If
        Catch ex As Exception
            Throw
        End Try
        Return dHirituAll
    End Function

    '=========================================================================================
    'INFO:   最大電力取得
    '=========================================================================================
    Private Sub getMaxPowerInfo(csvData As clsDefine.CsvData, nIndex As Integer, ByRef iArrNo As Integer, stkijun As clsDefine.DTKijun)

        Dim iDtNo As Integer
        Dim dPower As Double
        Dim dPowerMax As Double

        Try
            dPowerMax = 0
            iArrNo = 0
            For iDtNo = 0 To csvData.iDtCnt - 1
                ' Reads the corrected curve in stkijun, not the raw CSV, so setDataKiso must
                ' already have filled STData(nIndex) with at least iDtCnt points.
                dPower = stkijun.STData(nIndex).dCrt(iDtNo) * stkijun.STData(nIndex).dVlt(iDtNo)
                If dPower > dPowerMax Then
                    dPowerMax = dPower
                    iArrNo = iDtNo
                End If
            Next iDtNo
        Catch ex As Exception
            Throw
        End Try

    End Sub


    '=========================================================================================
    'INFO:   Tabページに定常値をセット
    '=========================================================================================
    Private Sub setLabel_SokuteiData(GraPara_P1 As clsDefine.GRAPARA_P1, csvData As clsDefine.CsvData, stkijun As clsDefine.DTKijun)
        Dim iArrNo As Integer
        Dim Isc As Double
        Dim Voc As Double
        Dim Pm As Double
        Dim FF As Double
        Dim Ipm As Double
        Dim Vpm As Double

        Try
            ' For each enabled station: Isc is the corrected current at the last point, Voc the
            ' corrected voltage at point 0, and Pm the product at the maximum-power index; FF
            ' falls back to 0 when Isc*Voc is zero.
            If GraPara_P1.iKiso = 1 Then
                'ST1~4 × 測定1
                If GraPara_P1.iST1 = 1 Then
                    getMaxPowerInfo(csvData, 0, iArrNo, stkijun)
                    Isc = stkijun.STData(0).dCrt(csvData.iDtCnt - 1)
                    Voc = stkijun.STData(0).dVlt(0)
                    Ipm = stkijun.STData(0).dCrt(iArrNo)
                    Vpm = stkijun.STData(0).dVlt(iArrNo)
                    Pm = Ipm * Vpm
                    FF = If(Isc * Voc = 0, 0, Pm / (Isc * Voc))
                End If
                If GraPara_P1.iST2 = 1 Then
                    getMaxPowerInfo(csvData, 1, iArrNo, stkijun)
                    Isc = stkijun.STData(1).dCrt(csvData.iDtCnt - 1)
                    Voc = stkijun.STData(1).dVlt(0)
                    Ipm = stkijun.STData(1).dCrt(iArrNo)
                    Vpm = stkijun.STData(1).dVlt(iArrNo)
                    Pm = Ipm * Vpm
                    FF = If(Isc * Voc = 0, 0, Pm / (Isc * Voc))
                End If
                If GraPara_P1.iST3 = 1 Then
                    getMaxPowerInfo(csvData, 2, iArrNo, stkijun)
                    Isc = stkijun.STData(2).dCrt(csvData.iDtCnt - 1)
                    Voc = stkijun.STData(2).dVlt(0)
                    Ipm = stkijun.STData(2).dCrt(iArrNo)
                    Vpm = stkijun.STData(2).dVlt(iArrNo)
                    Pm = Ipm * Vpm
                    FF = If(Isc * Voc = 0, 0, Pm / (Isc * Voc))
                End If
                If GraPara_P1.iST4 = 1 Then
                    getMaxPowerInfo(csvData, 3, iArrNo, stkijun)
                    Isc = stkijun.STData(3).dCrt(csvData.iDtCnt - 1)
                    Voc = stkijun.STData(3).dVlt(0)
                    Ipm = stkijun.STData(3).dCrt(iArrNo)
                    Vpm = stkijun.STData(3).dVlt(iArrNo)
                    Pm = Ipm * Vpm
                    FF = If(Isc * Voc = 0, 0, Pm / (Isc * Voc))
                End If
            End If

            If GraPara_P1.iKihon = 0 And GraPara_P1.iKiso = 1 Then

            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    '=========================================================================================
    'INFO:   ST毎ラジオボタンチェックによるデータ表示
    '=========================================================================================
    Public Function setGrid_SokuteiDataOneListChk(GridData As DataGridView, GridSyosai As DataGridView, ByRef iSyousaiNo As Integer, csvData As clsDefine.CsvData,
                                                  PanelInf As clsDefine.PANEL, bTokuChk As Boolean, lblSaidaiHirituText As Label, lblSaidaiHirituSeteiText As Label) As Integer
        Dim iFileNum As Integer = 0             '一覧表行数
        Dim iFileNo As Integer = 0              '一覧表行
        Dim sCsvFileNo As String = ""
        Dim tSTCData As clsSTCData              'ST共通データ
        Dim stkijun As clsDefine.DTKijun        '基準データ
        Dim bStcDat As Boolean = True           'ステータスコード
        Dim iStCode As Integer = 0              'ステータスコード
        Dim bKatasikiOk As Boolean = True
        Dim iDtNum As Integer                   '一覧表データ番号
        Dim dPmaxHiritu As Double               '最大発電効率

        Try
            ' Four slots, one per station, reused for every list row, so each row's reference
            ' curves replace those of the previous row.
            ReDim stkijun.STData(3)

            iFileNum = GridData.RowCount

            ' With an empty list nothing is read and the result is 0, since both status flags keep
            ' their initial True.
            If iFileNum >= 1 Then

                'Stデータ毎登録
                For iFileNo = 0 To iFileNum - 1     '一覧表行

                    dPmaxHiritu = 0             'Pmaxインク0クリア

                    With GridData.Rows(iFileNo)
                        ' List column 0 holds the CSV number copied into each detail row added for
                        ' this list row.
                        sCsvFileNo = .Cells(0).Value    'CSVNo取得
                        iDtNum = 0

                        ' Column 12 gives the data type, column 14 the date folder and column 13
                        ' the file name; a failed read skips all stations of the row, but column
                        ' 20 is still written below.
                        If csvSokteiDatRead(csvData, .Cells(12).Value, .Cells(14).Value, .Cells(13).Value) Then

                            ' Panel coefficients come first from the CSV header block via
                            ' clsSTCData; otherwise the model name in column 9 is looked up in the
                            ' panel list. A blank name or a failed lookup sets bKatasikiOk False,
                            ' so that row's stations get measured values only and no status code.
                            tSTCData = New clsSTCData(csvData.Header4, 6)
                            If tSTCData.State = True Then
                                With PanelInf
                                    .sPanelKata = String.Empty
                                    .sPanelMaker = String.Empty
                                    .fTanraku = CSng(tSTCData.Tanraku)
                                    .fKaihou = CSng(tSTCData.Kaihou)
                                    .fTyokuretu = CSng(tSTCData.Tyokuretu)
                                    .fKyokusen = CSng(tSTCData.Kyokusen)
                                End With
                                bKatasikiOk = True
                            ElseIf .Cells(9).Value.Trim = "" Then
                                bKatasikiOk = False
                            ElseIf clsDA.GetPanelInfKatasiki(.Cells(9).Value, PanelInf, frmMain.sArrPanel) = False Then
                                bKatasikiOk = False
                            Else
                                bKatasikiOk = True
                            End If

                            ' Columns 2 to 5 are the ST1 to ST4 tick boxes. Each ticked station
                            ' adds one detail row at iSyousaiNo, so a row with ST1 and ST3 ticked
                            ' adds two rows.
                            If .Cells(2).Value = True Then
                                setGrid_SokuteiDataOneStChk(GridSyosai, iSyousaiNo, csvData, 1, sCsvFileNo)   'ST更新

                                If bKatasikiOk = True Then
                                    ' The station index here is zero-based (0 to 3), while
                                    ' setKizunData and the detail label use 1 to 4. A nonzero code
                                    ' leaves this detail row without a reference curve and makes
                                    ' the final result 1.
                                    iStCode = chkKisoData(csvData, 0, GridSyosai, iSyousaiNo)     '基準データチェック
                                    If iStCode <> 0 Then
                                        bStcDat = False
                                    Else
                                        setKizunData(1, csvData, stkijun, PanelInf, GridSyosai, iSyousaiNo, bTokuChk)     'stkijun にST1の基準データを設定
                                    End If
                                    ' Written for both outcomes, so detail column 12 shows 0 on
                                    ' success or the bit flags from chkKisoData.
                                    GridSyosai.Rows(iSyousaiNo).Cells(12).Value = iStCode.ToString 'ステータスコード
                                End If

                                '詳細リストにタグ付けされていた場合色を反転する
                                If .Cells(19).Value.Equals("1") Then
                                    GridSelcCellColorChg(GridSyosai, iSyousaiNo, True)
                                    GridSyosai.Rows(iSyousaiNo).Cells(11).Value = "1"
                                Else
                                    GridSelcCellColorChg(GridSyosai, iSyousaiNo, False)
                                    GridSyosai.Rows(iSyousaiNo).Cells(11).Value = "0"
                                End If
                                ' iSyousaiNo advances only after every write for this detail row,
                                ' because each helper above addresses the row by its current
                                ' value; being ByRef, the caller's counter moves too.
                                iDtNum += 1
                                iSyousaiNo += 1
                            End If

                            ' Same steps as ST1, with zero-based station index 1 for the checks.
                            If .Cells(3).Value = True Then  'ST2
                                setGrid_SokuteiDataOneStChk(GridSyosai, iSyousaiNo, csvData, 2, sCsvFileNo)  'Grid_SyousaiにST2追加

                                If bKatasikiOk = True Then
                                    iStCode = chkKisoData(csvData, 1, GridSyosai, iSyousaiNo)     '基準データチェック
                                    If iStCode <> 0 Then
                                        bStcDat = False
                                    Else
                                        setKizunData(2, csvData, stkijun, PanelInf, GridSyosai, iSyousaiNo, bTokuChk)     'stkijun にST2の基準データを設定
                                    End If

                                    GridSyosai.Rows(iSyousaiNo).Cells(12).Value = iStCode.ToString 'ステータスコード
                                End If

                                '詳細リストにタグ付けされていた場合色を反転する
                                If .Cells(19).Value.Equals("1") Then
                                    GridSelcCellColorChg(GridSyosai, iSyousaiNo, True)
                                    GridSyosai.Rows(iSyousaiNo).Cells(11).Value = "1"
                                Else
                                    GridSelcCellColorChg(GridSyosai, iSyousaiNo, False)
                                    GridSyosai.Rows(iSyousaiNo).Cells(11).Value = "0"
                                End If

                                iDtNum += 1
                                iSyousaiNo += 1
                            End If

                            ' Same steps as ST1, with zero-based station index 2.
                            If .Cells(4).Value = True Then  'ST3
                                setGrid_SokuteiDataOneStChk(GridSyosai, iSyousaiNo, csvData, 3, sCsvFileNo)  'Grid_SyousaiにST3追加

                                If bKatasikiOk = True Then
                                    iStCode = chkKisoData(csvData, 2, GridSyosai, iSyousaiNo) '基準データチェック
                                    If iStCode <> 0 Then
                                        bStcDat = False
                                    Else
                                        setKizunData(3, csvData, stkijun, PanelInf, GridSyosai, iSyousaiNo, bTokuChk)     'stkijun にST3の基準データを設定
                                    End If

                                    GridSyosai.Rows(iSyousaiNo).Cells(12).Value = iStCode.ToString 'ステータスコード
                                End If

                                '詳細リストにタグ付けされていた場合色を反転する
                                If .Cells(19).Value.Equals("1") Then
                                    GridSelcCellColorChg(GridSyosai, iSyousaiNo, True)
                                    GridSyosai.Rows(iSyousaiNo).Cells(11).Value = "1"
                                Else
                                    GridSelcCellColorChg(GridSyosai, iSyousaiNo, False)
                                    GridSyosai.Rows(iSyousaiNo).Cells(11).Value = "0"
                                End If

                                iDtNum += 1
                                iSyousaiNo += 1
                            End If

                            ' Same steps as ST1, with zero-based station index 3.
                            If .Cells(5).Value = True Then  'ST4
                                setGrid_SokuteiDataOneStChk(GridSyosai, iSyousaiNo, csvData, 4, sCsvFileNo)  'Grid_SyousaiにST4追加

                                If bKatasikiOk = True Then
                                    iStCode = chkKisoData(csvData, 3, GridSyosai, iSyousaiNo) '基準データチェック
                                    If iStCode <> 0 Then
                                        bStcDat = False
                                    Else
                                        setKizunData(4, csvData, stkijun, PanelInf, GridSyosai, iSyousaiNo, bTokuChk)     'stkijun にST4の基準データを設定
                                    End If

                                    GridSyosai.Rows(iSyousaiNo).Cells(12).Value = iStCode.ToString 'ステータスコード
                                End If

                                '詳細リストにタグ付けされていた場合色を反転する
                                If .Cells(19).Value.Equals("1") Then
                                    GridSelcCellColorChg(GridSyosai, iSyousaiNo, True)
                                    GridSyosai.Rows(iSyousaiNo).Cells(11).Value = "1"
                                Else
                                    GridSelcCellColorChg(GridSyosai, iSyousaiNo, False)
                                    GridSyosai.Rows(iSyousaiNo).Cells(11).Value = "0"
                                End If

                                iDtNum += 1
                                iSyousaiNo += 1
                            End If

                        End If
                        ' Column 20 receives dPmaxHiritu as text; it is reset to 0 at the start of
                        ' each list row.
                        .Cells(20).Value = dPmaxHiritu.ToString  'PmaxMax
                    End With
                Next iFileNo
            End If

            ' The result combines the last evaluated bKatasikiOk with whether any station failed
            ' chkKisoData: 2 when panel data was missing, otherwise 1 on any status failure,
            ' otherwise 0.
            If bKatasikiOk = True Then
                If bStcDat = True Then
                    setGrid_SokuteiDataOneListChk = 0
                Else
                    setGrid_SokuteiDataOneListChk = 1
                End If
            Else
                setGrid_SokuteiDataOneListChk = 2
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    '=========================================================================================
    'INFO:   詳細リストに測定データを設定する
    '=========================================================================================
    Private Sub setGrid_SokuteiDataOneStChk(GridSyosai As DataGridView, ByRef iSyousaiNo As Integer, csvData As clsDefine.CsvData, iStNo As Integer, sCsvNo As String)

        '-----------非表示--
        Dim iDNum As Integer
        Try

            ' Rows.Add appends at the end, so iSyousaiNo must equal the grid's row count before
            ' the call for the writes below to address the new row.
            GridSyosai.Rows.Add()                                           '列追加
            GridSyosai.Rows(iSyousaiNo).Cells(0).Value = iSyousaiNo + 1     '列番号

            GridSyosai.Rows(iSyousaiNo).Cells(1).Value = sCsvNo                                 'CSVNo
            GridSyosai.Rows(iSyousaiNo).Cells(2).Value = "ST" & iStNo.ToString                  'Stno    (ST 番号)
            ' Each station owns four CSV columns starting at (iStNo - 1) * 4, e.g. ST3 uses 8 to
            ' 11. Columns 0 and 1 carry curve current and voltage on every row, while columns 2
            ' and 3 of the first three and last two rows carry summary values: row 0 Pm and FF,
            ' row 1 Ipm and Vpm, row 2 Rs and module temperature.
            GridSyosai.Rows(iSyousaiNo).Cells(3).Value = NumToErrChrConv(csvData.tData(0).fData(3 + ((iStNo - 1) * 4)), 2)   'FF
            ' Isc is read from the current column of the last point, the end of the curve nearest
            ' the current axis.
            GridSyosai.Rows(iSyousaiNo).Cells(4).Value = NumToErrChrConv(csvData.tData(csvData.iDtCnt - 1).fData((iStNo - 1) * 4), 2)        'Isc
            GridSyosai.Rows(iSyousaiNo).Cells(5).Value = NumToErrChrConv(csvData.tData(0).fData(1 + ((iStNo - 1) * 4)), 1)           'Voc
            GridSyosai.Rows(iSyousaiNo).Cells(6).Value = NumToErrChrConv(csvData.tData(0).fData(2 + ((iStNo - 1) * 4)), 1)       'Pm
            GridSyosai.Rows(iSyousaiNo).Cells(7).Value = NumToErrChrConv(csvData.tData(1).fData(2 + ((iStNo - 1) * 4)), 2)        'Ipm
            GridSyosai.Rows(iSyousaiNo).Cells(8).Value = NumToErrChrConv(csvData.tData(1).fData(3 + ((iStNo - 1) * 4)), 1)         'Vpm
            GridSyosai.Rows(iSyousaiNo).Cells(9).Value = NumToErrChrConv(csvData.tData(2).fData(2 + ((iStNo - 1) * 4)), 2)        'Rs
            ' Cell 10 comes from column offset 2 of the second-to-last row, the same value
            ' chkKisoData and setDataKiso use; reading row iDtCnt - 2 needs at least two points.
            GridSyosai.Rows(iSyousaiNo).Cells(10).Value = NumToErrChrConv(csvData.tData(csvData.iDtCnt - 2).fData(((iStNo - 1) * 4) + 2), 0)
            'データポイント数  11~12列目は設定しない
            GridSyosai.Rows(iSyousaiNo).Cells(13).Value = NumToErrChrConv(csvData.tData(csvData.iDtCnt - 1).fData(((iStNo - 1) * 4) + 2), 0) 'chk時間(s)
            GridSyosai.Rows(iSyousaiNo).Cells(14).Value = NumToErrChrConv(csvData.tData(2).fData(3 + ((iStNo - 1) * 4)), 1)            'モジュール温度
            ' The texts in cells 3 to 9 are copied into the _sk arrays next, before
            ' setKizunDataDisp may overwrite those cells with reference values, so the measured
            ' text stays available for output.
            GridSyosai.Rows(iSyousaiNo).Cells(15).Value = NumToErrChrConv(csvData.tData(csvData.iDtCnt - 1).fData(((iStNo - 1) * 4) + 3), 0)    'Isc時間(s)

            '「ExcelOutOutputSokデータ」にFF・Voc・Isc・Pm・Ipm・Vpm・Rsの値をセットする
            ExcelOutOutputSokGet(GridSyosai.Rows(iSyousaiNo).Cells(5).Value, _
                                 GridSyosai.Rows(iSyousaiNo).Cells(4).Value, _
                                 GridSyosai.Rows(iSyousaiNo).Cells(6).Value, _
                                 GridSyosai.Rows(iSyousaiNo).Cells(3).Value, _
                                 GridSyosai.Rows(iSyousaiNo).Cells(9).Value, _
                                 GridSyosai.Rows(iSyousaiNo).Cells(7).Value, _
                                 GridSyosai.Rows(iSyousaiNo).Cells(8).Value, iSyousaiNo)

            'x・y座標を設定
            iGrhPtNumSok(iSyousaiNo) = csvData.iDtCnt                               'データポイント数をiGrhPtNumSokにセット
            ' Each point is stored as voltage X and current Y. SetSokZahyo grows the slot's arrays
            ' to one past the point index, so after n points they hold n + 1 elements.
            For iDNum = 0 To csvData.iDtCnt - 1                                     'データポイント数
                SetSokZahyo(iSyousaiNo, iDNum, csvData.tData(iDNum).fData(1 + ((iStNo - 1) * 4)), csvData.tData(iDNum).fData((iStNo - 1) * 4))
            Next iDNum

        Catch ex As Exception
            Throw
        End Try

    End Sub

    '=========================================================================================
    'INFO:   Stに基準データをセット
    '=========================================================================================
    Private Sub setKizunData(iStNum As Integer, csvData As clsDefine.CsvData, stkijun As clsDefine.DTKijun, PanelInf As clsDefine.PANEL,
                             GridSyosai As DataGridView, ByRef iSyousaiNo As Integer, bTokuChk As Boolean)
        Dim iDNum As Integer

        ' Order matters: setDataKiso first fills the station's corrected arrays, which
        ' setKizunDataDisp and the plot loop then read. Column 1 + (iStNum - 1) * 4 is that
        ' station's voltage column, e.g. 9 for ST3.
        Try

            '基準データ ST1〜4に代入    Vlt.Crt
            setDataKiso(csvData, PanelInf, stkijun.STData(iStNum - 1).dVlt, stkijun.STData(iStNum - 1).dCrt, 1 + ((iStNum - 1) * 4))

            '基準データ表示
            setKizunDataDisp(iStNum, csvData, stkijun, GridSyosai, iSyousaiNo, bTokuChk)

            '基準データポイント数をiGrhPtNumKizにセット
            iGrhPtNumKiz(iSyousaiNo) = stkijun.STData(iStNum - 1).dVlt.Length

            '基準データx・y座標を設定
            For iDNum = 0 To stkijun.STData(iStNum - 1).dVlt.Length - 1      'データポイント数
                ' Reference points cover the whole corrected array, whose length equals the CSV
                ' point count; the first point lies on the voltage axis and the last on the
                ' current axis.
                SetKizZahyo(iSyousaiNo, iDNum, stkijun.STData(iStNum - 1).dVlt(iDNum), stkijun.STData(iStNum - 1).dCrt(iDNum))
            Next iDNum

        Catch ex As Exception
            Throw
        End Try

    End Sub

    '=========================================================================================
    'INFO:   基準データ算出可否チェック（日射量・温度）
    '=========================================================================================
    Private Function chkKisoData(csvData As clsDefine.CsvData, iStIdx As Integer, GridSyosai As DataGridView, iSyousaiNo As Integer) As Integer
        ' Returns bit flags: 1 when irradiance is not positive and 2 when temperature is the -99.9
        ' marker, so both together give 3. Only 0 lets the caller compute a reference curve, which
        ' keeps a zero irradiance away from the 1000 / irradiance factor in setDataKiso.
        Dim iStCode As Integer = 0
        Dim sNg As Single = -99.9

        Try
            ' Irradiance as shown in detail cell 10, temperature as behind cell 15.
            Dim fNisya As Single = csvData.tData(csvData.iDtCnt - 2).fData((iStIdx * 4) + 2)
            Dim fOndo As Single = csvData.tData(csvData.iDtCnt - 1).fData((iStIdx * 4) + 3)

            ' The -99.9 marker of a value that was not a number is below 0 as well.
            If fNisya <= 0 Then
                iStCode = iStCode Or &H1
            End If
            If fOndo = sNg Then
                iStCode = iStCode Or &H2
            End If
        Catch ex As Exception
            Throw
        End Try

        Return iStCode
    End Function

    '=========================================================================================
    'INFO:   測定データをSTC（1000W/m2・25℃）に換算する（JIS C 8913 / IEC 60891 手順1）
    '=========================================================================================
    Private Sub setDataKiso(csvData As clsDefine.CsvData, PanelInf As clsDefine.PANEL, ByRef dVlt() As Double, ByRef dCrt() As Double, iCol As Integer)
        Dim iDNum As Integer

        ' iCol is the station's voltage column, so iCol - 1 is its current column and iCol + 1 and
        ' iCol + 2 are the summary columns read for irradiance and temperature.
        Try
            Dim dNisya As Double = csvData.tData(csvData.iDtCnt - 2).fData(iCol + 1)    '日射量
            Dim dOndo As Double = csvData.tData(csvData.iDtCnt - 1).fData(iCol + 2)     '温度
            Dim dIsc As Double = csvData.tData(csvData.iDtCnt - 1).fData(iCol - 1)      'Isc
            ' dT is the step from the measured temperature to 25 °C, negative for a hot module: 45
            ' °C gives -20.
            Dim dT As Double = 25 - dOndo

            ' ReDim on the ByRef parameters replaces the station's arrays in stkijun with new ones
            ' sized to the CSV point count, dropping any earlier curve.
            ReDim dVlt(csvData.iDtCnt - 1)
            ReDim dCrt(csvData.iDtCnt - 1)

            For iDNum = 0 To csvData.iDtCnt - 1
                Dim dI1 As Double = csvData.tData(iDNum).fData(iCol - 1)
                Dim dV1 As Double = csvData.tData(iDNum).fData(iCol)
                ' Current is raised by the Isc share for the irradiance step plus fTanraku times
                ' dT. Example: Isc 8 A, irradiance 800, fTanraku 0.004, 45 °C gives 8 * 0.25 -
                ' 0.08 = 1.92 A added to every point.
                dCrt(iDNum) = dI1 + dIsc * (1000 / dNisya - 1) + PanelInf.fTanraku * dT
                ' Voltage drops by fTyokuretu times the current change and by fKyokusen times
                ' current times dT, and gains fKaihou times dT; it uses the already corrected
                ' current of the same point, so the current line must run first.
                dVlt(iDNum) = dV1 - PanelInf.fTyokuretu * (dCrt(iDNum) - dI1) - PanelInf.fKyokusen * dCrt(iDNum) * dT + PanelInf.fKaihou * dT
            Next iDNum

            ' The correction lifts every current, so the end points leave the axes: point 0 is
            ' moved along the line to its neighbour onto I = 0 (Voc), the last point onto V = 0 (Isc).
            Dim iL As Integer = csvData.iDtCnt - 1
            ' Example: point 0 at 20 V, 1.9 A and point 1 at 19.5 V, 2.4 A extrapolate to 20 + 1.9
            ' = 21.9 V at zero current. Both end steps need at least two points.
            dVlt(0) = dVlt(0) - dCrt(0) * (dVlt(1) - dVlt(0)) / (dCrt(1) - dCrt(0))
            dCrt(0) = 0
            ' Same linear step at the other end: last two points at 1.0 V, 9.7 A and 0.5 V, 9.8 A
            ' give 9.8 + 0.1 = 9.9 A at zero volts.
            dCrt(iL) = dCrt(iL) - dVlt(iL) * (dCrt(iL) - dCrt(iL - 1)) / (dVlt(iL) - dVlt(iL - 1))
            dVlt(iL) = 0

        Catch ex As Exception
            Throw
        End Try

    End Sub

    '=========================================================================================
    'INFO:     基準データの値を詳細リストに表示
    '=========================================================================================
    Private Sub setKizunDataDisp(iStNum As Integer, csvData As clsDefine.CsvData, stkijun As clsDefine.DTKijun,
                                 GridSyosai As DataGridView, ByRef iSyousaiNo As Integer, bTokuChk As Boolean)
        Dim iArrNo As Integer               'Pmax最大インデックス
        Dim Isc As Double
        Dim Voc As Double
        Dim Pm As Double
        Dim FF As Double
        Dim Rs As Double
        Dim Ipm As Double
        Dim Vpm As Double

        Try
            '詳細リストに基準データの値を表示
            If iStNum = 1 Then
                getMaxPowerInfo(csvData, 0, iArrNo, stkijun)
                Isc = stkijun.STData(0).dCrt(csvData.iDtCnt - 1)
                Voc = stkijun.STData(0).dVlt(0)
                Ipm = stkijun.STData(0).dCrt(iArrNo)
                Vpm = stkijun.STData(0).dVlt(iArrNo)
                Pm = Ipm * Vpm
                FF = If(Isc * Voc = 0, 0, Pm / (Isc * Voc))
                Rs = csvData.tData(2).fData(2 + ((iStNum - 1) * 4))
            End If
            If iStNum = 2 Then
                getMaxPowerInfo(csvData, 1, iArrNo, stkijun)
                Isc = stkijun.STData(1).dCrt(csvData.iDtCnt - 1)
                Voc = stkijun.STData(1).dVlt(0)
                Ipm = stkijun.STData(1).dCrt(iArrNo)
                Vpm = stkijun.STData(1).dVlt(iArrNo)
                Pm = Ipm * Vpm
                FF = If(Isc * Voc = 0, 0, Pm / (Isc * Voc))
                Rs = csvData.tData(2).fData(2 + ((iStNum - 1) * 4))
            End If
            If iStNum = 3 Then
                getMaxPowerInfo(csvData, 2, iArrNo, stkijun)
                Isc = stkijun.STData(2).dCrt(csvData.iDtCnt - 1)
                Voc = stkijun.STData(2).dVlt(0)
                Ipm = stkijun.STData(2).dCrt(iArrNo)
                Vpm = stkijun.STData(2).dVlt(iArrNo)
                Pm = Ipm * Vpm
                FF = If(Isc * Voc = 0, 0, Pm / (Isc * Voc))
                Rs = csvData.tData(2).fData(2 + ((iStNum - 1) * 4))
            End If
            If iStNum = 4 Then
                getMaxPowerInfo(csvData, 3, iArrNo, stkijun)
                Isc = stkijun.STData(3).dCrt(csvData.iDtCnt - 1)
                Voc = stkijun.STData(3).dVlt(0)
                Ipm = stkijun.STData(3).dCrt(iArrNo)
                Vpm = stkijun.STData(3).dVlt(iArrNo)
                Pm = Ipm * Vpm
                FF = If(Isc * Voc = 0, 0, Pm / (Isc * Voc))
                Rs = csvData.tData(2).fData(2 + ((iStNum - 1) * 4))
            End If

            '「ExcelOutOutputStcデータ」に基準データのVoc・Isc・Pm・Ipm・Vpm・Rsの値と、詳細リストに最大発電効率・Voc・Isc・Pm・Rsをコピーする
            ExcelOutOutputStcGet(NumToErrChrConv(Voc, 1), NumToErrChrConv(Isc, 2), NumToErrChrConv(Pm, 1), NumToErrChrConv(FF, 2),
                                       NumToErrChrConv(Rs, 2), NumToErrChrConv(Ipm, 2), NumToErrChrConv(Vpm, 1), iSyousaiNo)

            ' When set, detail cells 3 to 9 are overwritten with the reference values, while the
            ' _sk arrays keep the measured texts copied earlier; otherwise the row keeps showing
            ' measured values.
            If bTokuChk Then
                GridSyosai.Rows(iSyousaiNo).Cells(4).Value = NumToErrChrConv(Isc, 2)        'Isc
                GridSyosai.Rows(iSyousaiNo).Cells(5).Value = NumToErrChrConv(Voc, 1)        'Voc
                GridSyosai.Rows(iSyousaiNo).Cells(7).Value = NumToErrChrConv(Ipm, 2)        'Ipm
                GridSyosai.Rows(iSyousaiNo).Cells(8).Value = NumToErrChrConv(Vpm, 1)        'Vpm
                GridSyosai.Rows(iSyousaiNo).Cells(6).Value = NumToErrChrConv(Pm, 1)         'Pm
                GridSyosai.Rows(iSyousaiNo).Cells(3).Value = NumToErrChrConv(FF, 2)         'FF
                GridSyosai.Rows(iSyousaiNo).Cells(9).Value = NumToErrChrConv(Rs, 2)         'Rs
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Formats a value with iSyosuTen decimals, e.g. 3.14159 with 2 gives "3.14". Anything that
    ''' rounds to -99.9 at one decimal, the marker for a value that was not a number, shows as "-",
    ''' so -99.86 becomes "-" as well.
    ''' </summary>
    Private Function NumToErrChrConv(dInputDat As Double, iSyosuTen As Integer) As String
        Dim sInputDat As String = ""
        Try
            If dInputDat.ToString("F1").Equals("-99.9") Then
                sInputDat = "-"
            Else
                sInputDat = dInputDat.ToString("F" & iSyosuTen.ToString)
            End If

            NumToErrChrConv = sInputDat
        Catch ex As Exception
            NumToErrChrConv = ""
            Throw
        End Try
    End Function

    '=========================================================================================
    'INFO:   CSV測定データ読込み
    '=========================================================================================
    Public Function csvSokteiDatRead(ByRef csvData As clsDefine.CsvData, sType As String, sKeisokubi As String, sFileName As String) As Boolean

        ' Built from the startup folder's parent, then CSV, the sKeisokubi folder and sFileName;
        ' the result is whatever clsFIO.pfReadCsv returns for sType and that path.
        Dim sPath As String

        Try

            'データ初期化
            csvData.sDtType = ""
            ' csvData is reset to one-element placeholders before the read, so nothing from an
            ' earlier file is left in it when reading starts.
            csvData.Header1 = New String() {""}
            csvData.Header2 = New String() {""}
            csvData.Header3 = New String() {""}
            csvData.Header4 = New String() {""}
            csvData.Header5 = New String() {""}
            csvData.Header6 = New String() {""}
            csvData.tData = New clsDefine.DTValue(0) {}
            csvData.tData(0).fData = New Single(0) {}
            csvData.tData(0).fData(0) = 0

            'ファイル名設定
            sPath = Application.StartupPath & "\..\CSV\" & sKeisokubi & "\" & sFileName

            'CSV読込み
            csvSokteiDatRead = clsFIO.pfReadCsv(sType, sPath, csvData)

        Catch ex As Exception
            csvSokteiDatRead = False
            Throw
        End Try
    End Function

    Public Sub GraphZahyoInitialize()
        Dim iStNo As Integer
        Try
            ' Resets slots 0 to 39 to a single zero element each; slot 40 of each array is left as
            ' it is.
            For iStNo = 0 To 39
                '--2002.08.30--↓
                ReDim clsZComSokteiIvDataX(iStNo)(0)
                ReDim clsZComSokteiIvDataY(iStNo)(0)
                ReDim clsZComKizyunIvDataX(iStNo)(0)
                ReDim clsZComKizyunIvDataY(iStNo)(0)
                '--2002.08.30--↑
                clsZComSokteiIvDataX(iStNo)(0) = 0
                clsZComSokteiIvDataY(iStNo)(0) = 0
                clsZComKizyunIvDataX(iStNo)(0) = 0
                clsZComKizyunIvDataY(iStNo)(0) = 0
            Next iStNo
        Catch ex As Exception
            Throw
        End Try
    End Sub
    '測定データ座標値設定
    Public Sub SetSokZahyo(iStNum As Integer, DataNum As Integer, Xdata As Single, Ydata As Single)
        Try
            '--2002.08.30--↓
            ReDim Preserve clsZComSokteiIvDataX(iStNum)(DataNum + 1)             '2022/02/07
            ReDim Preserve clsZComSokteiIvDataY(iStNum)(DataNum + 1)             '2022/02/07
            '--2002.08.30--↑
            clsZComSokteiIvDataX(iStNum)(DataNum) = Xdata
            clsZComSokteiIvDataY(iStNum)(DataNum) = Ydata
        Catch ex As Exception
            Throw
        End Try
    End Sub
    '基準データ座標値設定
    Public Sub SetKizZahyo(iStNum As Integer, DataNum As Integer, Xdata As Single, Ydata As Single)
        Try
            '--2002.08.30--↓
            ReDim Preserve clsZComKizyunIvDataX(iStNum)(DataNum + 1)             '2022/02/07
            ReDim Preserve clsZComKizyunIvDataY(iStNum)(DataNum + 1)             '2022/02/07
            '--2002.08.30--↑
            clsZComKizyunIvDataX(iStNum)(DataNum) = Xdata
            clsZComKizyunIvDataY(iStNum)(DataNum) = Ydata
        Catch ex As Exception
            Throw
        End Try
    End Sub
    '測定データ座標値参照
    Public Sub RefSokZahyo(iStNum As Integer, DataNum As Integer, ByRef Xdata As Single, ByRef Ydata As Single)
        Try
            ' An index past the stored elements throws IndexOutOfRangeException, which reaches the
            ' caller; the spare trailing element reads as 0.
            Xdata = clsZComSokteiIvDataX(iStNum)(DataNum)
            Ydata = clsZComSokteiIvDataY(iStNum)(DataNum)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    '基準データ座標値参照
    Public Sub RefKizZahyo(iStNum As Integer, DataNum As Integer, ByRef Xdata As Single, ByRef Ydata As Single)
        Try
            Xdata = clsZComKizyunIvDataX(iStNum)(DataNum)
            Ydata = clsZComKizyunIvDataY(iStNum)(DataNum)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    Public Sub GridCellColorChg(GridData As DataGridView, iRowNum As Integer, bChgColor As Boolean)
        Try
            ' Only the normal background changes here, so a selected row still shows the grid's
            ' selection colour; GridSelcCellColorChg also sets the selection colour to match.
            If bChgColor = True Then
                GridData.Rows(iRowNum).DefaultCellStyle.BackColor = Color.LightBlue
            Else
                GridData.Rows(iRowNum).DefaultCellStyle.BackColor = Color.White
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub GridSelcCellColorChg(GridData As DataGridView, iRowNum As Integer, bChgColor As Boolean)
        Try
            ' Setting SelectionBackColor as well keeps a tagged detail row light blue, and an
            ' untagged one white, even while it is selected.
            If bChgColor = True Then
                GridData.Rows(iRowNum).DefaultCellStyle.BackColor = Color.LightBlue
                GridData.Rows(iRowNum).DefaultCellStyle.SelectionBackColor = Color.LightBlue
            Else
                GridData.Rows(iRowNum).DefaultCellStyle.BackColor = Color.White
                GridData.Rows(iRowNum).DefaultCellStyle.SelectionBackColor = Color.White
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub


    '座標数初期化
    Public Sub InitZahyoPtNum()
        Dim iStNo As Integer
        Try
            ' Clears the counts for slots 0 to 39 only, matching the range the other reset
            ' routines use.
            For iStNo = 0 To 39
                iGrhPtNumSok(iStNo) = 0
                iGrhPtNumKiz(iStNo) = 0
            Next iStNo
        Catch ex As Exception
            Throw
        End Try
    End Sub
    '測定データ座標数設定
    Public Sub SetSokZahyoPtNum(StNum As Integer, iNum As Integer)
        Try
            ' No range check: a StNum outside 0 to 40 throws, and the exception is passed on.
            iGrhPtNumSok(StNum) = iNum
        Catch ex As Exception
            Throw
        End Try
    End Sub
    '測定データ座標数参照
    Public Function RefSokZahyoPtNum(StNum As Integer) As Integer
        Try
            ' Returns the count recorded by setGrid_SokuteiDataOneStChk or SetSokZahyoPtNum, not
            ' the plot array length, which includes one spare element.
            RefSokZahyoPtNum = iGrhPtNumSok(StNum)
        Catch ex As Exception
            RefSokZahyoPtNum = 0
            Throw
        End Try
    End Function
    '基準データ座標数設定
    Public Sub SetKizZahyoPtNum(StNum As Integer, iNum As Integer)
        Try
            ' Reference counts are otherwise set by setKizunData from the corrected array length.
            iGrhPtNumKiz(StNum) = iNum
        Catch ex As Exception
            Throw
        End Try
    End Sub
    '基準データ座標数参照
    Public Function RefKizZahyoPtNum(StNum As Integer) As Integer
        Try
            ' Returns the count recorded by setKizunData or SetKizZahyoPtNum for this slot.
            RefKizZahyoPtNum = iGrhPtNumKiz(StNum)
        Catch ex As Exception
            RefKizZahyoPtNum = 0
            Throw
        End Try
    End Function

    '=========================================================================================
    'INFO:     データをExcel_OutPt_output配列にセットする
    '=========================================================================================
    Public Sub ExcelOutOutputStcGet(Voc As String, Isc As String, Pm As String, FF As String, Rs As String, _
                                    Ipm As String, Vpm As String, iStNo As Integer)
        Try
            ' iStNo is the detail-row index, so these texts line up with the plot arrays and point
            ' counts of the same slot.
            sFF_kj(iStNo) = FF
            sIsc_kj(iStNo) = Isc
            sVoc_kj(iStNo) = Voc
            sPm_kj(iStNo) = Pm
            sIpm_kj(iStNo) = Ipm
            sVpm_kj(iStNo) = Vpm
            sRs_kj(iStNo) = Rs
        Catch ex As Exception
            Throw
        End Try
    End Sub

    '=========================================================================================
    'INFO:     Excel_OutPt_output配列をクリアする(基準データ)
    '=========================================================================================
    Public Sub ExcelOutOutputStcClr()
        Dim iStNo As Integer
        Try
            ' Resets slots 0 to 39 to "-", the same text NumToErrChrConv produces for a missing
            ' value; slot 40 keeps its content.
            For iStNo = 0 To 39
                sFF_kj(iStNo) = "-"
                sIsc_kj(iStNo) = "-"
                sVoc_kj(iStNo) = "-"
                sPm_kj(iStNo) = "-"
                sIpm_kj(iStNo) = "-"
                sVpm_kj(iStNo) = "-"
                sRs_kj(iStNo) = "-"
            Next iStNo
        Catch ex As Exception
            Throw
        End Try
    End Sub

    '=========================================================================================
    'INFO:     データをExcel_OutPt_output配列にセットする
    '=========================================================================================
    Public Sub ExcelOutOutputSokGet(Voc As String, Isc As String, Pm As String, FF As String, Rs As String, _
                                    Ipm As String, Vpm As String, iStNo As Integer)
        Try
            ' Receives the measured texts straight from detail cells 3 to 9 of the same row.
            sFF_sk(iStNo) = FF
            sIsc_sk(iStNo) = Isc
            sVoc_sk(iStNo) = Voc
            sPm_sk(iStNo) = Pm
            sIpm_sk(iStNo) = Ipm
            sVpm_sk(iStNo) = Vpm
            sRs_sk(iStNo) = Rs
        Catch ex As Exception
            Throw
        End Try
    End Sub


    '=========================================================================================
    'INFO:     Excel_OutPt_output配列をクリアする(測定データ)
    '=========================================================================================
    Public Sub ExcelOutOutputSokClr()
        Dim iStNo As Integer
        Try
            ' Resets the measured texts for slots 0 to 39 to "-"; slot 40 is not touched.
            For iStNo = 0 To 39
                sFF_sk(iStNo) = "-"
                sIsc_sk(iStNo) = "-"
                sVoc_sk(iStNo) = "-"
                sPm_sk(iStNo) = "-"
                sIpm_sk(iStNo) = "-"
                sVpm_sk(iStNo) = "-"
                sRs_sk(iStNo) = "-"
            Next iStNo
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
