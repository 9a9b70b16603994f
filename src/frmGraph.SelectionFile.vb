' Saves the form's selection state to a Shift_JIS text file with one value or grid row per line,
' and loads it back. Saving builds the whole text in one string passed ByRef through the
' SelSaveCsvCreate helpers and writes it at once. Loading reads every line into an array, and the
' SelSaveCsvSet helpers index that array by fixed position. Both sides share one layout: entry 0
' is the marker SELSAVE, 1 to 3 text values, 4 path/flag pairs, 5 to 10 Checked,Visible pairs, 11
' selectStCount, 12 the basic-data count with its rows from 13 padded to 20 lines, then the
' comparison count and rows.
Imports System.IO
Partial Public Class frmGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Swaps the look (FlatStyle, ForeColor) and the ReadOnly flag between two check-box cells,
    ''' leaving their values where they are. Both cells must be DataGridViewCheckBoxCell, or the
    ''' DirectCast throws and the exception is rethrown to the caller.
    ''' </summary>
    Private Sub KihonDataRowChgParChg(cellChg1 As DataGridViewCell, cellChg2 As DataGridViewCell)
        Try
            Dim objCell As DataGridViewCell
            Dim objChk As DataGridViewCheckBoxCell
            Dim objChk2 As DataGridViewCheckBoxCell
            objCell = cellChg2
            objChk = DirectCast(objCell, DataGridViewCheckBoxCell)
            Dim vStyle As FlatStyle
            Dim vColor As Color
            Dim vRow As Boolean

            ' cellChg2's three settings are kept in locals first, because cellChg1's settings
            ' overwrite them before the saved ones are written back onto cellChg1.
            vStyle = objChk.FlatStyle         'データ退避
            vColor = objChk.Style.ForeColor   '
            vRow = cellChg2.ReadOnly

            objCell = cellChg1
            objChk2 = DirectCast(objCell, DataGridViewCheckBoxCell)
            objChk.FlatStyle = objChk2.FlatStyle
            objChk.Style.ForeColor = objChk2.Style.ForeColor
            cellChg2.ReadOnly = cellChg1.ReadOnly
            objChk2.FlatStyle = vStyle              'データ書き込み
            objChk2.Style.ForeColor = vColor        '
            cellChg1.ReadOnly = vRow
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Any error from building or writing the file is shown in a message box here; the Boolean the
    ''' save routine returns is not looked at.
    ''' </summary>
    Private Sub btnSelSave_Click(sender As Object, e As EventArgs) Handles btnSelSave.Click
        Try
            SelSaveCsvSaveSub()
        Catch exp As Exception
            MessageBox.Show(exp.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Asks for a target file and writes the full selection text to it in Shift_JIS, overwriting
    ''' any file already there. Returns True when the dialog is cancelled or on an error (the error
    ''' is then rethrown), and False after a completed write; any other dialog result writes nothing
    ''' and returns False.
    ''' </summary>
    Private Function SelSaveCsvSaveSub() As Boolean
        Dim FileName1 As String
        Dim appPath1 As String
        Dim WriteStr As String
        Dim enc As System.Text.Encoding
        Dim eError As Boolean

        eError = False
        Try
            SelSaveCsvSaveSub = False
            With New SaveFileDialog()
                appPath1 = Directory.GetCurrentDirectory()

                WriteStr = ""
                ' The loader opens files with the same shift_jis encoding; changing one side alone
                ' would garble the customer name and any other non-ASCII text.
                enc = System.Text.Encoding.GetEncoding("shift_jis")
                'ダイアログボックスタイトル

                .InitialDirectory = appPath1
                .Filter =
                "csvファイル(*.csv)|*.csv"
                .FilterIndex = 1
                .Title = "出力ファイル名を指定して下さい。"
                .RestoreDirectory = True

                Select Case .ShowDialog()
                    Case System.Windows.Forms.DialogResult.OK

                        FileName1 = .FileName

                        ' The whole text is built before the file is opened, so an error while
                        ' building leaves any existing file untouched. The settings tab is brought
                        ' forward first (the graph tab's boxes are copied onto it), as a box on a
                        ' hidden tab reads Visible False.
                        TabControl1.SelectedIndex = 0
                        Call SelSaveCsvCreateAll(WriteStr)

                        'ファイルへの書き込み
                        Dim objWriter As New System.IO.StreamWriter(FileName1, False, enc)
                        ' WriteLine adds one more line break after a text that already ends in
                        ' one, so the file ends with an empty line that the loader reads in as one
                        ' more array entry after the comparison rows.
                        objWriter.WriteLine(WriteStr)
                        objWriter.Close()

                        ' Reached only after the file has been written; a cancel or a thrown error
                        ' skips it.
                        Call SelSaveSettingFlgSet(False)

                        Call MessageBox.Show(CType(clsLanguage.LanguageItemList(609), String), "", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Case System.Windows.Forms.DialogResult.Cancel
                        eError = True
                End Select
                SelSaveCsvSaveSub = eError
            End With
        Catch ex As Exception
            eError = True
            SelSaveCsvSaveSub = eError
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Appends the entries in the order the loader expects them by index: marker, three text
    ''' values, the path line, six Checked,Visible pairs (entries 5 to 10), selectStCount, then each
    ''' grid preceded by its row count. Reordering these calls shifts the indices SelSaveCsvSetProc
    ''' reads.
    ''' </summary>
    Private Sub SelSaveCsvCreateAll(ByRef sCsvOut As String)
        Try
            ' The fixed marker is what SelSaveCsvReadProc checks in entry 0 before accepting a
            ' file.
            Call SelSaveCsvCreateString(sCsvOut, "SELSAVE")
            Call SelSaveCsvCreateString(sCsvOut, txtKokyakuName.Text)
            Call SelSaveCsvCreateString(sCsvOut, txtKokyakuCodeText)
            Call SelSaveCsvCreateString(sCsvOut, txtKeisokubi.Text)
            Call SelSaveCsvCreateKihonDataPath(sCsvOut)

            ' Each check box is stored as its Checked and Visible values, e.g. True,False; the
            ' loader compares each field with the text True.
            Call SelSaveCsvCreateBool(sCsvOut, chkHikaku.Checked, chkHikaku.Visible)
            Call SelSaveCsvCreateBool(sCsvOut, chkKokyaku.Checked, chkKokyaku.Visible)
            Call SelSaveCsvCreateBool(sCsvOut, chkIVTokuseiSetei.Checked, chkIVTokuseiSetei.Visible)
            Call SelSaveCsvCreateBool(sCsvOut, chkPVTokuseiSetei.Checked, chkPVTokuseiSetei.Visible)
            Call SelSaveCsvCreateBool(sCsvOut, chkKihonDataSetei.Checked, chkKihonDataSetei.Visible)
            Call SelSaveCsvCreateBool(sCsvOut, chkKisoTokuseiSetei.Checked, chkKisoTokuseiSetei.Visible)
            Call SelSaveCsvCreateString(sCsvOut, selectStCount.ToString)
            ' The basic-data row count is entry 12 and its rows start at entry 13; the block is
            ' padded to 20 lines, so for up to 20 rows the comparison count lands at entry 33.
            Call SelSaveCsvCreateString(sCsvOut, GridKihonData.RowCount.ToString)
            Call SelSaveCsvCreateKihonData(sCsvOut)
            Call SelSaveCsvCreateString(sCsvOut, GridHikaku.RowCount.ToString)
            Call SelSaveCsvCreateHikakuData(sCsvOut)

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Values are written unquoted, one to a line, and read back as the whole line.
    ''' </summary>
    Private Sub SelSaveCsvCreateString(ByRef sCsvOut As String, ByVal sInput As String)
        Try
            sCsvOut = sCsvOut & String.Format("{0}", sInput)
            sCsvOut = sCsvOut & Environment.NewLine
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Boolean.ToString writes True or False, so a pair line reads like True,True.
    ''' </summary>
    Private Sub SelSaveCsvCreateBool(ByRef sCsvOut As String, ByVal bInput As Boolean, bInput2 As Boolean)
        Try
            sCsvOut = sCsvOut & String.Format("{0},{1}", bInput, bInput2)
            sCsvOut = sCsvOut & Environment.NewLine
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Writes one line with a (path, flag) pair per basic-data row: column 14 and column 13 joined
    ''' with a backslash and quoted as needed, then column 19, all comma-separated. E.g. two rows
    ''' (dir, a.csv, 1) and (dir, b.csv, 0) give dir\a.csv,1,dir\b.csv,0. With no rows an empty line
    ''' is still written, so later entries keep their index.
    ''' </summary>
    Private Sub SelSaveCsvCreateKihonDataPath(ByRef sCsvOut As String)
        Try
            Dim iRowCnt1 As Integer
            Dim iRows1 As Integer

            iRows1 = GridKihonData.RowCount
            If iRows1 < 1 Then
                sCsvOut = sCsvOut & Environment.NewLine
                Exit Sub
            End If
            For iRowCnt1 = 0 To iRows1 - 1

                sCsvOut = sCsvOut & String.Format("{0},{1}", SelSaveCsvField(GridKihonData.Rows(iRowCnt1).Cells(14).Value + "\" + GridKihonData.Rows(iRowCnt1).Cells(13).Value), GridKihonData.Rows(iRowCnt1).Cells(19).Value)

                ' A comma goes between rows and the line break only after the last one, keeping
                ' all pairs on one line.
                If iRowCnt1 < iRows1 - 1 Then
                    sCsvOut = sCsvOut & ","
                Else
                    sCsvOut = sCsvOut & Environment.NewLine
                End If
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' A value holding a comma or a double quote is put in double quotes, with its own double
    ''' quotes doubled, so SelSaveCsvSplit reads it back as one field.
    ''' </summary>
    Private Function SelSaveCsvField(ByVal oValue As Object) As String
        ' Nothing formats as an empty string. Example: a"b,c is written as "a""b,c", which
        ' TextFieldParser reads back as a"b,c; a value with neither character is written
        ' unchanged.
        Dim sValue As String = String.Format("{0}", oValue)
        If sValue.Contains(",") Or sValue.Contains("""") Then
            sValue = """" & sValue.Replace("""", """""") & """"
        End If
        Return sValue
    End Function
    ''' <summary>
    ''' Splits one saved line at its commas; a field in double quotes keeps its own commas.
    ''' </summary>
    Private Function SelSaveCsvSplit(ByVal sLine As String) As String()
        ' Reads just one record from the line. With quotes enabled, a quoted field keeps its
        ' commas and doubled quotes, and TrimWhiteSpace False leaves any spaces around a value as
        ' they were saved.
        Using prs As New FileIO.TextFieldParser(New StringReader(sLine))
            prs.SetDelimiters(",")
            prs.HasFieldsEnclosedInQuotes = True
            prs.TrimWhiteSpace = False
            Return prs.ReadFields()
        End Using
    End Function
    ''' <summary>
    ''' For each basic-data row writes four digits from columns 2 to 5: 1 where the cell value is
    ''' True and 0 otherwise, e.g. 1001. Rows are comma-separated on one line, and with no rows
    ''' nothing is written, not even a line break.
    ''' </summary>
    Private Sub SelSaveCsvCreateSelStCnd(ByRef sCsvOut As String)
        Try
            Dim iRowCnt1 As Integer
            Dim iRows1 As Integer
            Dim iColCnt As Integer

            iRows1 = GridKihonData.RowCount
            For iRowCnt1 = 0 To iRows1 - 1
                For iColCnt = 2 To 5
                    If GridKihonData.Rows(iRowCnt1).Cells(iColCnt).Value = True Then
                        sCsvOut = sCsvOut & String.Format("{0}", "1")
                    Else
                        sCsvOut = sCsvOut & String.Format("{0}", "0")
                    End If
                Next
                If (iRowCnt1 = iRows1 - 1) Then
                    sCsvOut = sCsvOut & Environment.NewLine
                Else
                    sCsvOut = sCsvOut & ","
                End If
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Writes each basic-data row as one comma-separated line over all grid columns. Columns 2 to 5
    ''' get two suffixes: _1 or _0 for a ForeColor equal to Color.Black, then _1 or _0 for ReadOnly.
    ''' So a checked, black, editable cell reads True_1_0, and a cell with an empty value reads
    ''' _1_0.
    ''' </summary>
    Private Sub SelSaveCsvCreateKihonData(ByRef sCsvOut As String)
        Try
            Dim iRowCnt1 As Integer
            Dim iColCnt As Integer
            Dim iRows1 As Integer
            Dim iCols1 As Integer

            iRows1 = GridKihonData.RowCount     '情報コントロールから行数取得
            iCols1 = GridKihonData.ColumnCount  '情報コントロールから列数取得
            For iRowCnt1 = 0 To iRows1 - 1
                For iColCnt = 0 To iCols1 - 1
                    sCsvOut = sCsvOut & SelSaveCsvField(GridKihonData.Rows(iRowCnt1).Cells(iColCnt).Value)
                    If (iColCnt >= 2 And iColCnt <= 5) Then
                        If GridKihonData.Rows(iRowCnt1).Cells(iColCnt).Style.ForeColor = Color.Black Then
                            sCsvOut = sCsvOut & "_1"
                        Else
                            sCsvOut = sCsvOut & "_0"
                        End If
                        If GridKihonData.Rows(iRowCnt1).Cells(iColCnt).ReadOnly Then
                            sCsvOut = sCsvOut & "_1"
                        Else
                            sCsvOut = sCsvOut & "_0"
                        End If
                    End If
                    If (iColCnt < (iCols1 - 1)) Then
                        sCsvOut = sCsvOut & ","
                    Else
                        sCsvOut = sCsvOut & Environment.NewLine
                    End If
                Next
            Next

            ' At 20 rows or more no padding is added; below that, blank rows fill the block to
            ' exactly 20 lines, e.g. 3 rows get 17 blank lines.
            If iRows1 > 19 Then
                Exit Sub
            End If
            '表示空欄分更新
            For iRowCnt1 = 0 To ((20 - iRows1) - 1)
                ' A blank row is ColumnCount minus one commas and a line break, the same shape as
                ' a data row with empty cells.
                For iColCnt = 0 To iCols1 - 1
                    If (iColCnt < (iCols1 - 1)) Then
                        sCsvOut = sCsvOut & ","
                    Else
                        sCsvOut = sCsvOut & Environment.NewLine
                    End If
                Next
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Writes each comparison row as a comma-separated line over all columns, with no padding;
    ''' values go through SelSaveCsvField so commas in them survive the load.
    ''' </summary>
    Private Sub SelSaveCsvCreateHikakuData(ByRef sCsvOut As String)
        Try
            Dim iRowCnt1 As Integer
            Dim iColCnt As Integer
            Dim iRows1 As Integer
            Dim iCols1 As Integer

            iRows1 = GridHikaku.RowCount        '情報コントロールから行数取得
            iCols1 = GridHikaku.ColumnCount     '情報コントロールから列数取得
            For iRowCnt1 = 0 To iRows1 - 1
                For iColCnt = 0 To iCols1 - 1
                    sCsvOut = sCsvOut & SelSaveCsvField(GridHikaku.Rows(iRowCnt1).Cells(iColCnt).Value)
                    If (iColCnt < (iCols1 - 1)) Then
                        sCsvOut = sCsvOut & ","
                    Else
                        sCsvOut = sCsvOut & Environment.NewLine
                    End If
                Next
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Private Sub btnSelInpt_Click(sender As Object, e As EventArgs) Handles btnSelInpt.Click
        Try
            ' When SelSaveAlert returns True the load is abandoned before any file dialog is
            ' shown.
            If SelSaveAlert() = True Then Exit Sub

            Call SelSaveCsvReadSub()
        Catch exp As Exception
            MessageBox.Show(exp.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub SelSaveCsvReadSub()
        Dim sCsvRead As String()
        Dim iIndex As Integer

        Try
            ' Starts the array with two slots; the reader grows it by one slot per line read.
            ReDim sCsvRead(1)

            If (SelSaveCsvReadProc(sCsvRead, iIndex)) Then
                ' bSetExeFlg stays True only while the grids and boxes are refilled; the Catch
                ' lowers it again if a step throws.
                bSetExeFlg = True
                Call SelSaveCsvSetProc(sCsvRead, iIndex)
                bSetExeFlg = False

                ' Runs only after a file was accepted and fully applied.
                Call SelSaveSettingFlgSet(False)
            End If
        Catch ex As Exception
            bSetExeFlg = False
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Lets the user pick a file, reads all its lines into sCsvRead and the line count into
    ''' iDataMax, and returns True only when entry 0 is exactly SELSAVE. An empty file leaves entry
    ''' 0 as Nothing, which compares unequal, so the language item 608 message is shown and False
    ''' returned. Cancelling also returns False.
    ''' </summary>
    Private Function SelSaveCsvReadProc(ByRef sCsvRead() As String, ByRef iDataMax As Integer) As Boolean
        Try
            'OpenFileDialogオブジェクトの作成
            Dim inp As StreamReader = Nothing
            With New OpenFileDialog()
                Dim appPath1 As String
                Dim FileName1 As String
                appPath1 = Directory.GetCurrentDirectory()

                Dim enc = System.Text.Encoding.GetEncoding("shift_jis")
                'ダイアログボックスタイトル

                .InitialDirectory = appPath1
                .Filter =
                "csvファイル(*.csv)|*.csv"
                .FilterIndex = 1
                .Title = "入力ファイル名を指定して下さい。"
                .RestoreDirectory = True
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    FileName1 = .FileName
                    ' The file is read with the same shift_jis encoding the saver writes with.
                    inp = New StreamReader(FileName1, enc)

                    Call SelSaveCsvReadProcData(inp, sCsvRead, iDataMax)
                    inp.Close()

                    '先頭が"SELSAVE"の場合のみ設定する！
                    If sCsvRead(0) = "SELSAVE" Then
                        SelSaveCsvReadProc = True
                    Else
                        MessageBox.Show(CType(clsLanguage.LanguageItemList(608), String), "", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        SelSaveCsvReadProc = False
                    End If
                Else
                    'キャンセル時(何もなし）
                    SelSaveCsvReadProc = False
                End If
            End With
        Catch ex As Exception
            SelSaveCsvReadProc = False
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Reads line by line until Peek reports the end. After storing each line the array is grown by
    ''' one with ReDim Preserve, so it always ends with one empty slot. For a 36-line file, the
    ''' lines fill slots 0 to 35, slot 36 stays Nothing and iDataMax is 36.
    ''' </summary>
    Private Sub SelSaveCsvReadProcData(ByRef sw As StreamReader, ByRef sCsvRead() As String, ByRef iDataMax As Integer)
        Dim strline As String
        Dim iRowDataMax As Integer
        Try
            Dim iRowArp As Integer
            iRowDataMax = 0

            iRowArp = 0
            While sw.Peek() > -1
                strline = (sw.ReadLine)

                sCsvRead(iRowArp) = strline
                iRowArp = iRowArp + 1
                ReDim Preserve sCsvRead(iRowArp)  '配列の要素数を再設定する
            End While
            iRowDataMax = iRowArp
            iDataMax = iRowDataMax
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Applies a loaded file: clears the form, then fills it from fixed entries. The comparison
    ''' check box (entries 4 and 5) is set before the comparison rows, because
    ''' SelSaveCsvSetHikakuData reads chkHikaku.Checked to decide whether to show that grid. The
    ''' four setting boxes (entries 7 to 10) are applied after both grids and selectStCount,
    ''' followed by their visibility from the same four entries.
    ''' </summary>
    Private Sub SelSaveCsvSetProc(ByRef sCsvRead() As String, ByVal iDataMax As Integer)
        Try
            Call SelSaveCsvSetProcClr()
            Call SelSaveCsvSetKokyakuName(sCsvRead(1))
            Call SelSaveCsvSetKokyakuCode(sCsvRead(2))
            Call SelSaveCsvSetKeisokubi(sCsvRead(3))
            Call SelSaveCsvSetKihonIchiran()
            Call SelSaveCsvSetHikakuChk(sCsvRead(4), sCsvRead(5))
            Call SelSaveCsvSetKokyakuChk(sCsvRead(6))
            ' Comparison rows start at entry 34 with their count in entry 33; these fixed
            ' positions rely on the basic-data block taking 20 lines.
            Call SelSaveCsvSetHikakuData(sCsvRead, 34, sCsvRead(33))
            ' Basic-data rows start at entry 13, with their count in entry 12.
            Call SelSaveCsvSetKihonData(sCsvRead, 13, sCsvRead(12))
            ' Runs after the basic-data grid is filled but before entries 9 and 10 are applied to
            ' chkKihonDataSetei and chkKisoTokuseiSetei, both of which SelSaveCsvSetSelStCnt
            ' reads.
            Call SelSaveCsvSetSelStCnt(sCsvRead(11))
            Call SelSaveCsvSetIVTokusei(sCsvRead(7))
            Call SelSaveCsvSetPVTokusei(sCsvRead(8))
            Call SelSaveCsvSetKihonDataChk(sCsvRead(9))
            Call SelSaveCsvSetKisoTokusei(sCsvRead(10))
            Call SelSaveCsvSetChkVisible(sCsvRead(7), sCsvRead(8), sCsvRead(9), sCsvRead(10))
            Call SelSaveCsvSetClearSelection()


        Catch ex As Exception
            Throw
        End Try
    End Sub
    Private Sub SelSaveCsvSetKokyakuName(ByVal sInput As String)
        Try
            txtKokyakuName.Text = sInput

        Catch ex As Exception
            Throw
        End Try
    End Sub
    Private Sub SelSaveCsvSetKokyakuCode(ByVal sInput As String)
        Try
            txtKokyakuCodeText = sInput

        Catch ex As Exception
            Throw
        End Try
    End Sub
    Private Sub SelSaveCsvSetKeisokubi(ByVal sInput As String)
        Try
            txtKeisokubi.Text = sInput

        Catch ex As Exception
            Throw
        End Try
    End Sub
    Private Sub SelSaveCsvSetKihonIchiran()
        Try
            DispKihonIchiran()
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Entry 4 holds (path, flag) pairs; if any flag is 1, the comparison box is forced Checked and
    ''' Visible whatever entry 5 says. E.g. dir\a.csv,0,dir\b.csv,1 sets bChk True at the second
    ''' pair. An empty entry 4, written when the grid had no rows, skips the split and leaves bChk
    ''' False.
    ''' </summary>
    Private Sub SelSaveCsvSetHikakuChk(ByVal sInputKihPath As String, ByVal sInputHikakuCbx As String)
        Dim sCbx As String()
        Dim bChk As Boolean
        Try
            If sInputKihPath <> "" Then
                sCbx = SelSaveCsvSplit(sInputKihPath)

                ' Fields are taken as (path, flag) pairs, so only the odd-numbered ones are
                ' tested.
                For i As Integer = 0 To (sCbx.Length / 2) - 1
                    If sCbx(i * 2 + 1) = "1" Then
                        bChk = True
                        Exit For
                    End If
                Next
            Else
                bChk = False
            End If

            ' Entry 5 is the Checked,Visible pair; it has no quoted fields, so a plain split on
            ' commas is enough.
            sCbx = Split(sInputHikakuCbx, ",")
            '比較(表示)
            If sCbx(0) = "True" Or bChk Then
                chkHikaku.Checked = True
            Else
                chkHikaku.Checked = False
            End If
            If sCbx(1) = "True" Or bChk Then
                chkHikaku.Visible = True
            Else
                chkHikaku.Visible = False
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Private Sub SelSaveCsvSetKokyakuChk(ByVal sInput As String)
        Try
            Dim sCbx As String()
            ' Only the exact text True counts; anything else, including False, clears or hides the
            ' box.
            sCbx = Split(sInput, ",")
            '顧客No.(表示)
            If sCbx(0) = "True" Then
                chkKokyaku.Checked = True
            Else
                chkKokyaku.Checked = False
            End If
            If sCbx(1) = "True" Then
                chkKokyaku.Visible = True
            Else
                chkKokyaku.Visible = False
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Adds sRowNum rows to the comparison grid, each filled from one saved line split by
    ''' SelSaveCsvSplit and aligned per column; column 3 and columns past 9 keep their default
    ''' alignment. Rows(iRowCnt1) is the newly added row only if the grid held no rows beforehand. A
    ''' count that isn't an integer makes Int32.Parse throw, and the error reaches the load button's
    ''' message box.
    ''' </summary>
    Private Sub SelSaveCsvSetHikakuData(ByRef sCsvRead() As String, ByVal iIndex As Integer, ByVal sRowNum As String)
        Try
            Dim iRowCnt1 As Integer
            Dim sRowData As String()
            Dim iColCnt As Integer
            Dim iRows1 As Integer
            Dim iCols1 As Integer

            iRows1 = Int32.Parse(sRowNum)       '情報コントロールから行数取得
            For iRowCnt1 = 0 To iRows1 - 1
                GridHikaku.Rows.Add()
                sRowData = SelSaveCsvSplit(sCsvRead(iIndex + iRowCnt1))
                iCols1 = sRowData.Length
                For iColCnt = 0 To iCols1 - 1
                    GridHikaku.Rows(iRowCnt1).Cells(iColCnt).Value = _
                        sRowData(iColCnt)
                    With GridHikaku.Rows(iRowCnt1)
                        Select Case iColCnt
                            Case 0
                                .Cells(iColCnt).Style.Alignment = _
                                DataGridViewContentAlignment.MiddleRight
                            Case 1
                                .Cells(iColCnt).Style.Alignment = _
                                DataGridViewContentAlignment.MiddleLeft
                            Case 2
                                .Cells(iColCnt).Style.Alignment = _
                                DataGridViewContentAlignment.MiddleCenter
                            Case 4
                                .Cells(iColCnt).Style.Alignment = _
                                     DataGridViewContentAlignment.MiddleLeft
                            Case 5
                                .Cells(iColCnt).Style.Alignment = _
                                     DataGridViewContentAlignment.MiddleLeft

                            Case 6
                                .Cells(iColCnt).Style.Alignment = _
                                    DataGridViewContentAlignment.MiddleLeft
                            Case 7
                                .Cells(iColCnt).Style.Alignment = _
                                     DataGridViewContentAlignment.MiddleLeft

                            Case 8
                                .Cells(iColCnt).Style.Alignment = _
                                     DataGridViewContentAlignment.MiddleLeft
                            Case 9
                                .Cells(iColCnt).Style.Alignment = _
                                     DataGridViewContentAlignment.MiddleLeft


                        End Select
                    End With
                Next
            Next
            ' Scrolling to the top is only valid when at least one row exists.
            If iRows1 > 0 Then
                GridHikaku.FirstDisplayedScrollingRowIndex = 0
            End If

            ' The grid is only shown here when the box is checked; with the box clear, the grid's
            ' visibility is left as it is.
            If chkHikaku.Checked Then
                GridHikaku.Visible = True
                Call HikakuListVisible(True)
            End If

            ' btnHikakuAdd follows the row count after loading, so 0 rows disables it.
            If GridHikaku.RowCount > 0 Then
                btnHikakuAdd.Enabled = True
            Else
                btnHikakuAdd.Enabled = False
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Adds sRowNum rows to the basic-data grid from the saved lines. Columns 2 to 5 are split on
    ''' underscores into value, style flag and read-only flag. E.g. True_1_0 gives a checked,
    ''' Standard, black, editable cell, and False_0_1 an unchecked, Flat, dark-gray, read-only one;
    ''' an empty value loads as unchecked. Each such field needs both suffixes, or the index into
    ''' sRowDataChk throws. Other columns take the text as is.
    ''' </summary>
    Private Sub SelSaveCsvSetKihonData(ByRef sCsvRead() As String, ByVal iIndex As Integer, ByVal sRowNum As String)
        '******************************************************************************
        '基本データ表の設定値を情報コントロールへ設定
        '******************************************************************************
        Dim iRowCnt1 As Integer
        Dim sRowData As String()
        Dim sRowDataChk As String()
        Dim iColCnt As Integer
        Dim iRows1 As Integer
        Dim iCols1 As Integer
        Dim vCell1 As DataGridViewCell
        Dim vChkCell1 As DataGridViewCheckBoxCell

        Try
            iRows1 = Int32.Parse(sRowNum)  '情報コントロールから行数取得
            ' bEventMsk is held False while rows are added and cells filled, and set True once all
            ' rows are in.
            bEventMsk = False
            For iRowCnt1 = 0 To iRows1 - 1
                GridKihonData.Rows.Add()
                ' Rows(iRowCnt1) addresses the row just added only if the grid started empty.
                sRowData = SelSaveCsvSplit(sCsvRead(iIndex + iRowCnt1))
                iCols1 = sRowData.Length
                For iColCnt = 0 To iCols1 - 1
                    If (iColCnt >= 2 And iColCnt <= 5) Then
                        'チェクボックス設定時：
                        sRowDataChk = Split(sRowData(iColCnt), "_")
                        'チェクボックス値設定
                        If sRowDataChk(0).Equals("True") Then
                            GridKihonData.Rows(iRowCnt1).Cells(iColCnt).Value = True
                        ElseIf sRowDataChk(0).Equals("False") Then
                            GridKihonData.Rows(iRowCnt1).Cells(iColCnt).Value = False
                        Else
                            GridKihonData.Rows(iRowCnt1).Cells(iColCnt).Value = False
                        End If
                        '形式
                        vCell1 = GridKihonData.Rows(iRowCnt1).Cells(iColCnt)
                        vChkCell1 = DirectCast(vCell1, DataGridViewCheckBoxCell)

                        ' Style flag 1 restores exactly Color.Black, which is what the writer
                        ' tests for, so the enabled look survives a save and a load.
                        If sRowDataChk(1).Equals("1") Then
                            vChkCell1.FlatStyle = FlatStyle.Standard
                            vChkCell1.Style.ForeColor = Color.Black
                        Else
                            vChkCell1.FlatStyle = FlatStyle.Flat
                            vChkCell1.Style.ForeColor = Color.DarkGray
                        End If
                        If sRowDataChk(2).Equals("1") Then
                            vCell1.ReadOnly = True
                        Else
                            vCell1.ReadOnly = False
                        End If
                    Else
                        'チェクボックス非設定時：
                        GridKihonData.Rows(iRowCnt1).Cells(iColCnt).Value = sRowData(iColCnt)
                    End If
                    With GridKihonData.Rows(iRowCnt1)
                        Select Case iColCnt
                            Case 0
                                .Cells(iColCnt).Style.Alignment = _
                                DataGridViewContentAlignment.MiddleRight
                            Case 1
                                .Cells(iColCnt).Style.Alignment = _
                                DataGridViewContentAlignment.MiddleLeft
                            Case 6
                                .Cells(iColCnt).Style.Alignment = _
                                     DataGridViewContentAlignment.MiddleLeft
                            Case 7
                                .Cells(iColCnt).Style.Alignment = _
                                     DataGridViewContentAlignment.MiddleLeft
                            Case 8
                                .Cells(iColCnt).Style.Alignment = _
                                     DataGridViewContentAlignment.MiddleCenter
                            Case 9
                                .Cells(iColCnt).Style.Alignment = _
                                     DataGridViewContentAlignment.MiddleCenter
                            Case 10
                                .Cells(iColCnt).Style.Alignment = _
                                     DataGridViewContentAlignment.MiddleLeft
                            Case 11
                                .Cells(iColCnt).Style.Alignment = _
                                     DataGridViewContentAlignment.MiddleLeft
                            Case 12
                                .Cells(iColCnt).Style.Alignment = _
                                     DataGridViewContentAlignment.MiddleCenter
                            Case 20
                                .Cells(iColCnt).Style.Alignment = _
                                     DataGridViewContentAlignment.MiddleRight
                        End Select
                    End With
                Next
            Next
            bEventMsk = True

            ' Delete needs at least one row, and moving up or down at least two; e.g. a count of 1
            ' enables delete but leaves both move buttons off.
            If CDbl(sRowNum) > 0 Then
                btnKihonDel.Enabled = True
            Else
                btnKihonDel.Enabled = False
            End If

            If CDbl(sRowNum) > 1 Then
                btnKihonPosDn.Enabled = True
                btnKihonPosUp.Enabled = True

            Else
                btnKihonPosDn.Enabled = False
                btnKihonPosUp.Enabled = False
            End If

            Call st1000_500JdgGridDisp()

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Sets selectStCount from entry 11 (Int32.Parse throws on non-numeric text). It then refreshes
    ''' the detail display using the two setting boxes as they stand at this point, and sets
    ''' bEventMsk True.
    ''' </summary>
    Private Sub SelSaveCsvSetSelStCnt(ByVal sInputSelCnt As String)
        Try
            selectStCount = Int32.Parse(sInputSelCnt)
            Call DispSyousai(chkKisoTokuseiSetei.Checked And Not chkKihonDataSetei.Checked)
            Call GridCheckBoxDis()
            bEventMsk = True
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Sets chkIVTokuseiSetei from the first field of its pair, with bChkBoxEventMsk raised only
    ''' around the Checked assignment. The Visible field is applied later by
    ''' SelSaveCsvSetChkVisible.
    ''' </summary>
    Private Sub SelSaveCsvSetIVTokusei(ByVal sInput As String)
        Dim sCbx As String()
        Try
            sCbx = Split(sInput, ",")
            bChkBoxEventMsk = True
            If sCbx(0) = "True" Then
                chkIVTokuseiSetei.Checked = True
            Else
                chkIVTokuseiSetei.Checked = False
            End If
            bChkBoxEventMsk = False
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Same as the IV setter, for chkPVTokuseiSetei and entry 8.
    ''' </summary>
    Private Sub SelSaveCsvSetPVTokusei(ByVal sInput As String)
        Dim sCbx As String()
        Try
            sCbx = Split(sInput, ",")
            bChkBoxEventMsk = True
            If sCbx(0) = "True" Then
                chkPVTokuseiSetei.Checked = True
            Else
                chkPVTokuseiSetei.Checked = False
            End If
            bChkBoxEventMsk = False
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern, for chkKihonDataSetei and entry 9.
    ''' </summary>
    Private Sub SelSaveCsvSetKihonDataChk(ByVal sInput As String)
        Dim sCbx As String()
        Try
            sCbx = Split(sInput, ",")
            bChkBoxEventMsk = True
            If sCbx(0) = "True" Then
                chkKihonDataSetei.Checked = True
            Else
                chkKihonDataSetei.Checked = False
            End If
            bChkBoxEventMsk = False
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern, for chkKisoTokuseiSetei and entry 10.
    ''' </summary>
    Private Sub SelSaveCsvSetKisoTokusei(ByVal sInput As String)
        Dim sCbx As String()
        Try
            sCbx = Split(sInput, ",")
            bChkBoxEventMsk = True
            If sCbx(0) = "True" Then
                chkKisoTokuseiSetei.Checked = True
            Else
                chkKisoTokuseiSetei.Checked = False
            End If
            bChkBoxEventMsk = False
            ' Called after bChkBoxEventMsk is lowered again, with the box already holding its
            ' loaded value.
            Call chkKisoTokuseiSyosaiChg(False)

        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
