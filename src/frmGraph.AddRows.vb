' Fills two lists from clsDA queries and copies their selected rows into GridKihonData, up to 20
' rows. GridKihon holds base measurements and GridHikaku holds comparison candidates.
' DispKihonIchiran empties both lists and reloads the base list. DataAddCom walks the selected
' rows and hands each to DataAddComOne, which builds the data row and reads the measurement CSV
' into the shared csvKihon; when comparison is checked, it first calls DispHikakuIchiran to append
' candidates for that record. The shared fields tSelectKihon and csvKihon are overwritten by every
' record and every CSV read, so they only reflect the most recent one.
Partial Public Class frmGraph
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Applies the fixed layout of the list grids. Turning off user sorting for every column keeps
    ''' rows in insertion order, and with AllowUserToAddRows False there is no placeholder row, so a
    ''' row just added sits at the last index. The grid needs at least 21 columns because indexes up
    ''' to 20 are addressed; fewer raise an exception that is rethrown.
    ''' </summary>
    Private Sub GridStyleData(ByVal GridIchiran As DataGridView)

        Try
            With GridIchiran

                For Each Column As DataGridViewColumn In .Columns
                    Column.SortMode = DataGridViewColumnSortMode.NotSortable
                Next

                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter    'ヘッダー位置:中央
                .AllowUserToAddRows = False         '行追加不可
                .RowHeadersVisible = False          '行ヘッダ非表示
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect '行選択
                .AllowUserToResizeColumns = True    'カラム幅の自動可能
                .AllowUserToResizeRows = False      '行幅の自動不可
                ' Only columns 2 to 5 stay editable; the remaining columns hold display copies of
                ' the record that DataAddComOne later reads by these same indexes.
                .Columns(0).ReadOnly = True         'No
                .Columns(1).ReadOnly = True         '客先
                .Columns(2).ReadOnly = False         '計測日時
                .Columns(3).ReadOnly = False         '種別
                .Columns(4).ReadOnly = False         'コード
                .Columns(5).ReadOnly = False         '計測日
                .Columns(6).ReadOnly = True         'ファイル名
                .Columns(7).ReadOnly = True         '種別
                .Columns(8).ReadOnly = True         '型式
                .Columns(9).ReadOnly = True         'パネルメーカー
                .Columns(10).ReadOnly = True         '機種
                .Columns(11).ReadOnly = True         '適用(BとFタイプ)
                .Columns(12).ReadOnly = True        '     NMD追加
                .Columns(13).ReadOnly = True        '     データタイプ
                .Columns(14).ReadOnly = True        '     計測日(実値)
                .Columns(15).ReadOnly = True        '     客先
                .Columns(16).ReadOnly = True        '     コード
                .Columns(17).ReadOnly = True        '     計測日時（ファイル名から取得) データタイプ表示での計測日時降順ソート対応
                .Columns(18).ReadOnly = True        '     パネルメーカー
                .Columns(19).ReadOnly = True        '     比較
                .Columns(20).ReadOnly = True        '     デフォルトソート用（データの降順）

                .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells         ' ヘッダーの行の高さを自動調整

                .Columns(6).HeaderCell.Style.WrapMode = DataGridViewTriState.True           'ヘッダー文字折り返し
                .Columns(8).HeaderCell.Style.WrapMode = DataGridViewTriState.True           'ヘッダー文字折り返し
                .Columns(9).HeaderCell.Style.WrapMode = DataGridViewTriState.True           'ヘッダー文字折り返し
                .Columns(10).HeaderCell.Style.WrapMode = DataGridViewTriState.True           'ヘッダー文字折り返し
                .Columns(11).HeaderCell.Style.WrapMode = DataGridViewTriState.True           'ヘッダー文字折り返し
                .Columns(20).HeaderCell.Style.WrapMode = DataGridViewTriState.True           'ヘッダー文字折り返し


                'データグリッドにひらがな、漢字のフォントサイズを設定
                .ColumnHeadersDefaultCellStyle.Font = New Font("ＭＳ Ｐゴシック", 7, FontStyle.Bold)
                .DefaultCellStyle.Font = New Font("ＭＳ Ｐゴシック", 7, FontStyle.Regular)
                .RowTemplate.Height = _CELL_ROWS_HEIGHT

            End With

            ' Starts the grid with the True focus colour state; DataAddCom later sets False for
            ' whichever list the rows were taken from.
            GridFocusColorChg(GridIchiran, True)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Rebuilds the base list from the customer code and the optional measurement date. Emptying
    ''' GridHikaku and clearing the kind in both selection records first means no comparison from an
    ''' earlier search survives. A failed query shows an error with the customer code. An empty
    ''' result, or a first entry with no code, counts as no data; the grid then stays empty and
    ''' btnKihonAdd is disabled.
    ''' </summary>
    Private Sub DispKihonIchiran()

        Try
            Dim row As DataGridViewRow

            Dim i As Integer = 0

            Dim sKokyaku As String = ""
            Dim sKeisokubi As String = ""

            ' Starts with one element; after the query, a zero length or a first element whose
            ' code is Nothing are both treated as no data.
            Dim tKeisoku(0) As clsDefine.KEISOKU

            MsgOut(lblMsg, "INFO", "")
            Cursor = Cursors.WaitCursor

            tSelectKihon.sSyubetu = ""
            tSelectHikaku.sSyubetu = ""

            GridHikaku.Rows.Clear()

            ' An empty date box leaves sKeisokubi empty; otherwise the shown date is converted to
            ' the directory date form before the query.
            If txtKeisokubi.Text <> "" Then
                sKeisokubi = clsLanguage.DispDateToDirString(txtKeisokubi.Text.Trim)
            End If

            GridKihon.Rows.Clear()
            '客先コードは桁数が不定の為、文字列に戻すと桁落ちの恐れがある。グローバル変数で受け渡す。
            sKokyaku = txtKokyakuCodeText
            Dim bDataAri As Boolean = False
            If clsDA.GetKeisokuKanriSyousai(sKokyaku, sKeisokubi, tKeisoku, frmMain.sArrSokutei, frmMain.sArrKokyaku) Then

                If tKeisoku.Length = 0 Then
                    MsgOut(lblMsg, "INFO", clsLanguage.LanguageItemList(333))    '該当データが見つかりません
                ElseIf tKeisoku(0).sCode Is Nothing Then
                    MsgOut(lblMsg, "INFO", clsLanguage.LanguageItemList(333))    '該当データが見つかりません
                Else
                    bDataAri = True
                End If

            Else
                MsgOut(lblMsg, "ERR", clsLanguage.LanguageItemList(334) & sKokyaku)
                '"計測管理データ取得に失敗しました。客先:"
            End If

            If bDataAri Then
                Dim iNo As Integer

                Dim iArrSelect As Integer
                Dim sData As String

                iNo = 0

                ' Each row is created detached with CreateCells so every cell is filled before the
                ' row joins the grid; the running number in column 0 starts at 1.
                For i = 0 To tKeisoku.Length - 1

                    row = New System.Windows.Forms.DataGridViewRow()
                    row.CreateCells(GridKihon)

                    With row

                        iNo = iNo + 1

                        .Cells(0).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                        .Cells(0).Value = iNo

                        .Cells(1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        .Cells(1).Value = tKeisoku(i).sKanjiName

                        ' Column 2 joins the display date with a time taken from file name
                        ' characters 0-1, 2-3 and 6-7. For a file name starting 09301215 the
                        ' suffix is 09:30:15, and characters 4-5 (here 12) are skipped. A file
                        ' name under eight characters makes Substring throw, and the exception is
                        ' rethrown.
                        .Cells(2).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        'データタイプで計測日時でソートできるように変更
                        .Cells(2).Value = clsLanguage.DirDateToDispString(tKeisoku(i).sKeisokubi) + " " + tKeisoku(i).sFileName.Substring(0, 2) + ":" + tKeisoku(i).sFileName.Substring(2, 2) + ":" + tKeisoku(i).sFileName.Substring(6, 2)

                        sData = tKeisoku(i).sSyubetu
                        ' The kind code is found by position in clsDef.P_CsvKind, and the name at
                        ' the same index of clsLanguage.P_CsvKindName is shown. An unknown kind
                        ' gives -1 and an empty cell, while the raw code still goes to column 7.
                        iArrSelect = Array.IndexOf(clsDef.P_CsvKind, sData)

                        If iArrSelect >= 0 Then
                            .Cells(3).Value = clsLanguage.P_CsvKindName(iArrSelect)
                        Else
                            .Cells(3).Value = ""
                        End If


                        .Cells(4).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        .Cells(4).Value = tKeisoku(i).sCode

                        .Cells(5).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        .Cells(5).Value = tKeisoku(i).sKeisokubi

                        .Cells(6).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        .Cells(6).Value = tKeisoku(i).sFileName

                        .Cells(7).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        .Cells(7).Value = tKeisoku(i).sSyubetu

                        .Cells(8).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        .Cells(8).Value = tKeisoku(i).sKatasiki

                        .Cells(9).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        .Cells(9).Value = tKeisoku(i).sPanelMaker

                        ' Reads this row's CSV into the shared csvKihon from the raw kind, date
                        ' and file name in columns 7, 5 and 6. Column 10 is filled only when the
                        ' read succeeds, otherwise it stays empty.
                        If clsGra.csvSokteiDatRead(csvKihon, .Cells(7).Value, .Cells(5).Value, .Cells(6).Value) Then

                            .Cells(10).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            .Cells(10).Value = AddHfSpString(csvKihon.Header2(9), 20)

                        End If

                    End With

                    GridKihon.Rows.Add(row)
                    ' Marks the settings as changed once per listed row, whether or not the CSV
                    ' read above succeeded.
                    SelSaveSettingFlgSet(True)
                Next

                If iNo > 0 Then
                    GridKihon.FirstDisplayedScrollingRowIndex = 0
                End If

                GridKihon.Visible = True
            End If

            ' The add button follows the row count, so it is disabled after a query that failed or
            ' found nothing.
            If GridKihon.RowCount > 0 Then
                btnKihonAdd.Enabled = True
            Else
                btnKihonAdd.Enabled = False
            End If

            Cursor = Cursors.Default

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Appends comparison candidates for one base record to GridHikaku without clearing it first.
    ''' Candidates for several base records therefore pile up until DispKihonIchiran clears the
    ''' list. The query receives the customer check box, the base record and GridHikaku itself. Rows
    ''' use the same column layout as the base list, so DataAddComOne can copy from either grid by
    ''' the same indexes. Its CSV reads overwrite csvKihon.
    ''' </summary>
    Private Sub DispHikakuIchiran(tKihon As clsDefine.SENTAKU)

        Try
            Dim sKokyaku As String = ""
            Dim tKeisoku(0) As clsDefine.KEISOKU

            MsgOut(lblMsg, "INFO", "")
            Cursor = Cursors.WaitCursor

            ' Used only in the error message; the query itself works from chkKokyaku and tKihon.
            sKokyaku = txtKokyakuCodeText

            Dim bDataAri As Boolean = False
            If clsDA.GetKeisokuKanriHikaku(chkKokyaku, tKihon, tKeisoku, frmMain.sArrSokutei, frmMain.sArrKokyaku, GridHikaku) Then

                If tKeisoku.Length = 0 Then
                    MsgOut(lblMsg, "INFO", clsLanguage.LanguageItemList(335))    '該当データが見つかりません
                ElseIf tKeisoku(0).sCode Is Nothing Then
                    MsgOut(lblMsg, "INFO", clsLanguage.LanguageItemList(335))    '該当データが見つかりません
                Else
                    bDataAri = True
                End If

            Else
                MsgOut(lblMsg, "ERR", clsLanguage.LanguageItemList(336) & sKokyaku)
                '"計測管理データ取得に失敗しました。客先:"
            End If

            If bDataAri Then
                Dim i As Integer = 0
                Dim iNo As Integer
                Dim row As DataGridViewRow

                Dim iArrSelect As Integer
                Dim sData As String

                ' Numbering and row index continue after the rows already present. With 3 existing
                ' rows, the next row is fetched at index 3 and numbered 4. This depends on
                ' Rows.Add appending at the end with no placeholder row.
                iNo = GridHikaku.RowCount


                For i = 0 To tKeisoku.Length - 1

                    GridHikaku.Rows.Add()
                    SelSaveSettingFlgSet(True)
                    With GridHikaku

                        row = .Rows.Item(iNo)

                        row.Cells(0).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                        row.Cells(0).Value = iNo + 1

                        row.Cells(1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        row.Cells(1).Value = tKeisoku(i).sKanjiName

                        row.Cells(2).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        'データタイプで計測日時でソートできるように変更
                        row.Cells(2).Value = clsLanguage.DirDateToDispString(tKeisoku(i).sKeisokubi) + " " + tKeisoku(i).sFileName.Substring(0, 2) + ":" + tKeisoku(i).sFileName.Substring(2, 2) + ":" + tKeisoku(i).sFileName.Substring(6, 2)

                        sData = tKeisoku(i).sSyubetu
                        iArrSelect = Array.IndexOf(clsDef.P_CsvKind, sData)

                        If iArrSelect >= 0 Then
                            row.Cells(3).Value = clsLanguage.P_CsvKindName(iArrSelect)
                        Else
                            row.Cells(3).Value = ""
                        End If

                        row.Cells(4).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        row.Cells(4).Value = tKeisoku(i).sCode

                        row.Cells(5).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        row.Cells(5).Value = tKeisoku(i).sKeisokubi

                        row.Cells(6).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        row.Cells(6).Value = tKeisoku(i).sFileName

                        row.Cells(7).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        row.Cells(7).Value = tKeisoku(i).sSyubetu

                        row.Cells(8).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        row.Cells(8).Value = tKeisoku(i).sKatasiki

                        row.Cells(9).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        row.Cells(9).Value = tKeisoku(i).sPanelMaker

                        ' Overwrites csvKihon; column 10 stays empty when the read fails.
                        If clsGra.csvSokteiDatRead(csvKihon, row.Cells(7).Value, row.Cells(5).Value, row.Cells(6).Value) Then

                            row.Cells(10).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            row.Cells(10).Value = AddHfSpString(csvKihon.Header2(9), 20)

                        End If

                    End With

                    iNo = iNo + 1
                Next

                ' iNo counts older rows as well, so the list scrolls back to its top even after a
                ' small append.
                If iNo > 0 Then
                    GridHikaku.FirstDisplayedScrollingRowIndex = 0
                End If

                GridHikaku.Visible = True

                ' The comparison area is shown only when this query returned data; a failed or
                ' empty query leaves its visibility as it was.
                HikakuListVisible(True)
            End If

            If GridHikaku.RowCount > 0 Then
                btnHikakuAdd.Enabled = True
            Else
                btnHikakuAdd.Enabled = False
            End If
            Cursor = Cursors.Default

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Inserts one space at index add_pos when the text is longer than add_pos characters. With
    ''' add_pos 20, a 25-character text becomes 26 characters with the space after the 20th
    ''' character. A text of exactly 20 characters comes back unchanged. A Nothing input throws and
    ''' is rethrown, so the empty assignment never reaches a caller.
    ''' </summary>
    Private Function AddHfSpString(strMoji As String, add_pos As Integer) As String

        Dim strAddHfMoji As String
        Try
            If strMoji.Length > add_pos Then
                strAddHfMoji = strMoji.Insert(add_pos, " ")
            Else
                strAddHfMoji = strMoji
            End If

        Catch ex As Exception
            strAddHfMoji = ""
            Throw
        End Try

        Return strAddHfMoji
    End Function

    ''' <summary>
    ''' Adds the selected base rows to GridKihonData, listing comparisons when chkHikaku is checked.
    ''' bEventMsk is False while DataAddCom runs and True again after it. If DataAddCom throws, the
    ''' message box is shown and the flag stays False.
    ''' </summary>
    Private Sub btnKihonAdd_Click(sender As Object, e As EventArgs) Handles btnKihonAdd.Click
        Try
            If bKihonAddEn = False Then
                Return
            End If

            bEventMsk = False

            DataAddCom(GridKihon, GridKihonData, 20, chkHikaku.Checked, False)

            bEventMsk = True
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "エラー", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub


    'データグリッドビュー セルダブルクリック
    Private Sub GridKihon_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles GridKihon.CellDoubleClick
        ' Performs the same add as btnKihonAdd_Click but skips the bKihonAddEn check. A double
        ' click on any cell adds every selected row, not just the clicked one.
        Try

            bEventMsk = False

            DataAddCom(GridKihon, GridKihonData, 20, chkHikaku.Checked, False)

            bEventMsk = True
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "エラー", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Removes rows from GridKihonData through DataDelCom, renumbers what remains, then refreshes
    ''' the detail view. The detail argument is True only when chkKisoTokuseiSetei is checked and
    ''' chkKihonDataSetei is not. When comparison is checked, GridHikaku is renumbered as well.
    ''' Unlike the add paths, this handler leaves bEventMsk untouched.
    ''' </summary>
    Private Sub btnKihonDel_Click(sender As Object, e As EventArgs) Handles btnKihonDel.Click
        Try
            If bKihonDelEn = False Then
                Return
            End If

            DataDelCom(GridKihonData, chkHikaku.Checked)

            DataDelComRenum(GridKihonData)

            DispSyousai(chkKisoTokuseiSetei.Checked And Not chkKihonDataSetei.Checked)

            '比較選択されている場合の処理
            If chkHikaku.Checked Then
                DataDelComRenum(GridHikaku)
            End If

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "エラー", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Comparison rows go into the same GridKihonData as base rows. HikakuFlg True marks them with
    ''' 1 in column 19, and HikakuChk False keeps DataAddComOne from listing further comparisons.
    ''' </summary>
    Private Sub btnHikakuAdd_Click(sender As Object, e As EventArgs) Handles btnHikakuAdd.Click
        Try
            If bHikakuAddEn = False Then
                Return
            End If

            bEventMsk = False

            DataAddCom(GridHikaku, GridKihonData, 20, False, True)

            bEventMsk = True
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "エラー", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub GridHikaku_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles GridHikaku.CellDoubleClick
        ' Performs the same add as btnHikakuAdd_Click but skips the bHikakuAddEn check.
        Try

            bEventMsk = False

            DataAddCom(GridHikaku, GridKihonData, 20, False, True)

            bEventMsk = True
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "エラー", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    'HikakuFlg=true (比較データの追加）
    Private Function DataAddCom(ByVal GridIchiran As DataGridView, ByVal GridData As DataGridView, ByVal MaxRowNum As Integer, ByVal HikakuChk As Boolean, ByVal HikakuFlg As Boolean) As Boolean

        ' Copies the selected rows of GridIchiran into GridData, top to bottom, until the data
        ' grid holds MaxRowNum rows. The fullness test on entry reads GridKihonData, which every
        ' caller shown passes as GridData. Returns True only when the grid was already full on
        ' entry; an add cut short by the limit returns False. With 18 rows and 5 selected, two
        ' successful adds bring iCount to 20, and the loop exits at the third selected row.
        Try
            Dim i As Integer
            Dim iCount As Integer
            Dim bDataFull As Boolean = False
            Dim DataCnt As Integer

            DataCnt = GridData.RowCount

            If GridKihonData.RowCount >= MaxRowNum Then
                bDataFull = True

            Else
                ' iCount is the index of the next data row. DataAddComOne raises it by reference
                ' only when a row is really kept, so skipped or unreadable records use no slot.
                iCount = DataCnt

                For i = 0 To GridIchiran.RowCount - 1
                    If GridIchiran.Rows(i).Selected Then
                        If iCount >= MaxRowNum Then
                            Exit For
                        End If

                        DataAddComOne(GridIchiran, GridData, i, iCount, HikakuChk, HikakuFlg)
                    End If

                Next i
                st1000_500JdgGridDisp()

                ' iCount includes rows that were already present, so the grid scrolls to its top
                ' whenever it holds any row.
                If iCount > 0 Then
                    GridData.FirstDisplayedScrollingRowIndex = 0
                End If
            End If

            ' Clearing and then resetting the message replaces any CSV error written by
            ' DataAddComOne with the count message.
            MsgOut(lblMsg, "INFO", "")

            If GridData.RowCount <= 0 Then
                MsgOut(lblMsg, "INFO", clsLanguage.LanguageItemList(531)) '0件のファイルがあります
            Else
                MsgOut(lblMsg, "INFO", clsLanguage.LanguageItemList(533)) 'ファイルを読み込みました
            End If

            ' Delete needs at least one row and the up and down buttons need two, always counted
            ' on GridKihonData whichever grid was passed.
            If GridKihonData.RowCount > 0 Then
                btnKihonDel.Enabled = True
            Else
                btnKihonDel.Enabled = False
            End If

            If GridKihonData.RowCount > 1 Then

                btnKihonPosDn.Enabled = True
                btnKihonPosUp.Enabled = True
            Else

                btnKihonPosDn.Enabled = False
                btnKihonPosUp.Enabled = False
            End If

            GridCheckBoxDis()

            DispSyousai(chkKisoTokuseiSetei.Checked And Not chkKihonDataSetei.Checked)

            ' The list the rows came from gets False and the other two grids get True.
            If Not HikakuFlg Then
                GridFocusColorChg(GridKihon, False)
                GridFocusColorChg(GridHikaku, True)
                GridFocusColorChg(GridKihonData, True)

            ElseIf HikakuFlg Then
                GridFocusColorChg(GridKihon, True)
                GridFocusColorChg(GridHikaku, False)
                GridFocusColorChg(GridKihonData, True)

            End If

            ' The callers shown discard this value.
            Return bDataFull

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Adds one selected list row at index iCount of GridData and increments iCount only on
    ''' success; nothing happens when DataAddComOneChk returns True. List columns map as: 3 (kind
    ''' name) to 1, 9 (maker code, via a name lookup) to 8, 8 to 9, 7 to 12, 6 to 13, 5 to 14, 1 to
    ''' 15, 4 to 16, 2 to 17, 10 to 18.
    ''' </summary>
    Private Sub DataAddComOne(ByVal GridIchiran As DataGridView, ByVal GridData As DataGridView, ByVal SelRowIndex As Integer, ByRef iCount As Integer, ByVal HikakuChk As Boolean, ByVal HikakuFlg As Boolean)
        Try
            If DataAddComOneChk(GridIchiran, GridData, SelRowIndex) Then

            Else
                ' DataAddCom starts iCount at the row count, so the row appended here is the one
                ' fetched at index iCount.
                GridData.Rows.Add()
                SelSaveSettingFlgSet(True)
                With GridData
                    Dim row As DataGridViewRow
                    row = .Rows.Item(iCount)

                    row.Cells(0).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                    row.Cells(0).Value = iCount + 1

                    row.Cells(1).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                    row.Cells(1).Value = GridIchiran.Item(3, SelRowIndex).Value


                    '初期選択したパネルメーカーを表示する
                    row.Cells(8).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    Dim PnlMaker_name As String = ""
                    ' If the maker name lookup fails, column 8 is left empty.
                    If clsDA.GetPanelMakerName(GridIchiran.Item(9, SelRowIndex).Value, PnlMaker_name, frmMain.sArrMaker) Then
                        row.Cells(8).Value = PnlMaker_name
                    End If

                    row.Cells(9).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    row.Cells(9).Value = GridIchiran.Item(8, SelRowIndex).Value

                    row.Cells(12).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    row.Cells(12).Value = GridIchiran.Item(7, SelRowIndex).Value

                    row.Cells(13).Value = GridIchiran.Item(6, SelRowIndex).Value
                    row.Cells(14).Value = GridIchiran.Item(5, SelRowIndex).Value
                    row.Cells(15).Value = GridIchiran.Item(1, SelRowIndex).Value
                    row.Cells(16).Value = GridIchiran.Item(4, SelRowIndex).Value
                    row.Cells(17).Value = GridIchiran.Item(2, SelRowIndex).Value    'データタイプで計測日時降順ソート対応
                    row.Cells(18).Value = GridIchiran.Item(10, SelRowIndex).Value

                    'HikakuFlg=true (比較データの追加）
                    If (HikakuFlg) Then
                        ' Column 19 records the source: 1 for rows taken from the comparison list,
                        ' 0 for base rows.
                        row.Cells(19).Value = "1"
                    Else
                        row.Cells(19).Value = "0"
                    End If

                    ' Overwritten by every added record, comparison rows included; it is also the
                    ' record handed to DispHikakuIchiran below.
                    With tSelectKihon
                        .sKokyakuName = GridIchiran.Item(1, SelRowIndex).Value
                        .sKokyakuCode = GridIchiran.Item(4, SelRowIndex).Value
                        .sKeisokubi = GridIchiran.Item(5, SelRowIndex).Value
                        .sFileName = GridIchiran.Item(6, SelRowIndex).Value
                        .sSyubetu = GridIchiran.Item(7, SelRowIndex).Value
                        .sKatasiki = GridIchiran.Item(8, SelRowIndex).Value
                        .sPanelMaker = GridIchiran.Item(9, SelRowIndex).Value
                    End With

                    ' Must run before the CSV read below. DispHikakuIchiran reads other records'
                    ' CSVs into csvKihon, so only a read made afterwards leaves csvKihon holding
                    ' this record's data for the columns filled next.
                    If (HikakuChk) Then
                        DispHikakuIchiran(tSelectKihon)
                    End If

                    If clsGra.csvSokteiDatRead(csvKihon, tSelectKihon.sSyubetu, tSelectKihon.sKeisokubi, tSelectKihon.sFileName) Then
                        Dim DataGridViewCBCell As DataGridViewCell
                        Dim DataGridViewCBColumn As DataGridViewCheckBoxCell

                        '余圧
                        DataGridViewCBCell = row.Cells(2)
                        ' Cells 2 to 5 must be check-box cells, or the cast throws. Each is
                        ' enabled when its Header5 field (1, 5, 9, 13 in turn) is non-empty, and
                        ' DataAddComCekBoxChk is then run on it. An empty field forces the box to
                        ' False, flat, grey and read-only.
                        DataGridViewCBColumn = DirectCast(DataGridViewCBCell, DataGridViewCheckBoxCell)
                        If csvKihon.Header5(1) <> "" Then
                            DataGridViewCBColumn.FlatStyle = FlatStyle.Standard
                            DataGridViewCBColumn.Style.ForeColor = Color.Black
                            DataGridViewCBCell.ReadOnly = False
                            DataAddComCekBoxChk(DataGridViewCBCell)
                        Else
                            DataGridViewCBColumn.Value = False
                            DataGridViewCBColumn.FlatStyle = FlatStyle.Flat
                            DataGridViewCBColumn.Style.ForeColor = Color.DarkGray
                            DataGridViewCBCell.ReadOnly = True
                        End If

                        '駆動圧
                        DataGridViewCBCell = row.Cells(3)
                        DataGridViewCBColumn = DirectCast(DataGridViewCBCell, DataGridViewCheckBoxCell)
                        If csvKihon.Header5(5) <> "" Then
                            DataGridViewCBColumn.FlatStyle = FlatStyle.Standard
                            DataGridViewCBColumn.Style.ForeColor = Color.Black
                            DataGridViewCBColumn.ReadOnly = False

                            DataAddComCekBoxChk(DataGridViewCBCell)
                        Else
                            DataGridViewCBColumn.Value = False
                            DataGridViewCBColumn.FlatStyle = FlatStyle.Flat
                            DataGridViewCBColumn.Style.ForeColor = Color.DarkGray
                            DataGridViewCBCell.ReadOnly = True
                        End If

                        '予圧
                        DataGridViewCBCell = row.Cells(4)
                        DataGridViewCBColumn = DirectCast(DataGridViewCBCell, DataGridViewCheckBoxCell)
                        If csvKihon.Header5(9) <> "" Then
                            DataGridViewCBColumn.FlatStyle = FlatStyle.Standard
                            DataGridViewCBColumn.Style.ForeColor = Color.Black

                            DataGridViewCBColumn.ReadOnly = False
                            DataAddComCekBoxChk(DataGridViewCBCell)
                        Else
                            DataGridViewCBColumn.Value = False
                            DataGridViewCBColumn.FlatStyle = FlatStyle.Flat
                            DataGridViewCBColumn.Style.ForeColor = Color.DarkGray
                            DataGridViewCBCell.ReadOnly = True
                        End If


                        'B出力
                        DataGridViewCBCell = row.Cells(5)
                        DataGridViewCBColumn = DirectCast(DataGridViewCBCell, DataGridViewCheckBoxCell)
                        If csvKihon.Header5(13) <> "" Then
                            DataGridViewCBColumn.FlatStyle = FlatStyle.Standard
                            DataGridViewCBColumn.Style.ForeColor = Color.Black

                            DataGridViewCBColumn.ReadOnly = False
                            DataAddComCekBoxChk(DataGridViewCBCell)
                        Else
                            DataGridViewCBColumn.Value = False
                            DataGridViewCBColumn.FlatStyle = FlatStyle.Flat
                            DataGridViewCBColumn.Style.ForeColor = Color.DarkGray
                            DataGridViewCBCell.ReadOnly = True
                        End If

                        ' Same date and time format as list column 2, rebuilt from tSelectKihon; a
                        ' file name under eight characters throws here too.
                        row.Cells(6).Value = clsLanguage.DirDateToDispString(tSelectKihon.sKeisokubi) + " " + tSelectKihon.sFileName.Substring(0, 2) + ":" + tSelectKihon.sFileName.Substring(2, 2) + ":" + tSelectKihon.sFileName.Substring(6, 2)

                        row.Cells(7).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        row.Cells(7).Value = csvKihon.Header4(5)

                        row.Cells(10).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        row.Cells(10).Value = csvKihon.Header4(11)

                        row.Cells(11).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                        row.Cells(11).Value = csvKihon.Header4(12)

                        '0初期値をセット（比較時も含む）
                        '0：NMR なしモード 
                        '1：NMR 有り
                        row.Cells(20).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                        ' Column 20 always starts at 0, comparison rows included.
                        row.Cells(20).Value = "0"                                                               '初期値

                        '1000 500のポジションをセット
                        'APに対して出力ポジションを指定:1000（ALL）　500(N)　　それ以外:NMR無し(0)
                        If csvKihon.Header2(13) = "1000" Then
                            ' Column 21 keeps Header2(13) only when it is exactly 1000 or 500; any
                            ' other value, empty included, stores 0.
                            row.Cells(21).Value = "1000"
                        ElseIf csvKihon.Header2(13) = "500" Then
                            row.Cells(21).Value = "500"
                        Else
                            row.Cells(21).Value = "0"
                        End If

                    Else
                        ' GridData ends with the same rows it had before this call. The settings
                        ' flag set when the row was added stays set. Comparison rows already
                        ' listed for this record stay in GridHikaku. The error text written here
                        ' is replaced by DataAddCom's message once its loop ends.
                        csvKihon.sDtType = ""
                        ' The half-filled row goes again, so the next record takes its place.
                        .Rows.RemoveAt(iCount)
                        MsgOut(lblMsg, "ERR", clsLanguage.LanguageItemList(333) & tSelectKihon.sKeisokubi & "/" & tSelectKihon.sFileName & "")

                        Return
                    End If

                End With

                ' Only a fully built row advances iCount and resets the cursor; the return above
                ' skips both.
                iCount = iCount + 1
                Cursor = Cursors.Default
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
