' Lets the user attach measurement CSV files to a chosen customer, or detach them again. It works
' with two folders next to the startup folder, UNKNOWN and CSV, and with the measurement
' management data reached through clsDataAccess. The user picks a customer with btnKokyaku,
' chooses a mode with the two radio buttons, fills the grid with btnDisp and ticks rows in the
' check column; btnAction then runs that mode's routine and rebuilds the list. In assign mode the
' list comes from scanning UNKNOWN, and each ticked file gets a management record, is copied to
' CSV and is removed from UNKNOWN. In release mode the list comes from the customer's records, and
' each ticked file has its record deleted and is copied back to UNKNOWN. The hidden grid columns 2
' and 3 carry folder and file names from the list builders to the action routines, and changing
' mode clears the grid.
Imports System.Windows.Forms

Public Class frmWariate
    ''' <summary>
    ''' The grid's own vertical scroll bar, found among its child controls at load, which
    ''' vsBarWari_VisibleChanged keeps on screen.
    ''' </summary>
    Dim vsBarWari As VScrollBar

    ''' <summary>
    ''' Sets the language texts, starts in assign mode, locks the customer boxes, configures the
    ''' grid and looks for its scroll bar before the form is first shown.
    ''' </summary>
    Private Sub frmWariate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        '言語によるテキスト表示 
        Me.Text = LanguageItemList(74)      '顧客情報の割当
        rdoWariate.Text = LanguageItemList(85)   '顧客割当
        rdoKaijyo.Text = LanguageItemList(86)     '割当解除
        Label1.Text = LanguageItemList(75) '登録済顧客リスト
        Label2.Text = LanguageItemList(76) '測定データ一覧 
        GridIchiran.Columns(0).HeaderText = LanguageItemList(77)   'No 
        GridIchiran.Columns(1).HeaderText = LanguageItemList(78) '選択 
        GridIchiran.Columns(2).HeaderText = LanguageItemList(79) 'フォルダ名 
        GridIchiran.Columns(3).HeaderText = LanguageItemList(80) 'ファイル名 
        GridIchiran.Columns(4).HeaderText = LanguageItemList(81) '測定日 
        GridIchiran.Columns(5).HeaderText = LanguageItemList(82) '時刻 
        GridIchiran.Columns(6).HeaderText = LanguageItemList(83) '種別
        GridIchiran.Columns(7).HeaderText = LanguageItemList(84) '通番    
        btnKokyaku.Text = LanguageItemList(87) '参照 
        btnDisp.Text = LanguageItemList(88) '一覧表示 
        btnAllSelect.Text = LanguageItemList(89)   '全て選択 
        btnAllKaijyo.Text = LanguageItemList(90)   '選択解除 
        btnAction.Text = LanguageItemList(91) '顧客割当 
        btnClose.Text = LanguageItemList(93) '閉じる

        ' A fixed border stops the user from resizing the form; frmWariate_Activated also resets
        ' the size.
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle

        rdoWariate.Checked = True
        rdoKaijyo.Checked = False
        ' Customer number and name are filled only from the customer dialog, so the boxes are
        ' disabled against typing; a white background keeps them from looking greyed out.
        txtKNo.Enabled = False
        txtKNo.BackColor = Color.White
        txtName.Enabled = False
        txtName.BackColor = Color.White

        With GridIchiran
            ' Sorting is turned off so rows stay in the order the list builders add them, which
            ' matches the running number in column 0.
            For Each obj As DataGridViewColumn In .Columns
                obj.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .AllowUserToAddRows = False
            .RowHeadersVisible = False
            .MultiSelect = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            ' Only column 1, the check box, can be edited; columns 2 and 3 are hidden but hold the
            ' folder and file names that KokyakuWariate and KokyakuKaijyo read back from each
            ' ticked row.
            .Columns(0).ReadOnly = True
            .Columns(1).ReadOnly = False
            .Columns(2).ReadOnly = True
            .Columns(2).Visible = False
            .Columns(3).ReadOnly = True
            .Columns(3).Visible = False
            .Columns(4).ReadOnly = True
            .Columns(5).ReadOnly = True
            .Columns(6).ReadOnly = True
            .Columns(7).ReadOnly = True
        End With

        'フォーム表示時にメッセージクリア
        MsgOut(lblMsg, "INFO", LanguageItemList(94))
        ' If the grid holds more than one VScrollBar, the last one found is kept in vsBarWari.
        For Each c As Control In GridIchiran.Controls
            If TypeOf c Is VScrollBar = True Then
                vsBarWari = c
                ' Mono's grid hides its bar again on every layout, so keeping it shown there never ends.
                If Type.GetType("Mono.Runtime") Is Nothing Then AddHandler vsBarWari.VisibleChanged, AddressOf vsBarWari_VisibleChanged
            End If
        Next

        ' Showing the bar at start makes it visible before the list has enough rows to need it;
        ' this call expects the loop above to have found a bar.
        vsBarWari.Show()
    End Sub

    '-----------------------------------------------------------------------------------------------
    '画面表示時
    '-----------------------------------------------------------------------------------------------
    Private Sub frmWariate_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' The size is set again each time the form is activated, so the window goes back to 855 by
        ' 501 whenever it regains focus.
        Me.Height = 501
        Me.Width = 855
    End Sub

    '-----------------------------------------------------------------------------------------------
    '閉じるボタン　CLICK
    '-----------------------------------------------------------------------------------------------
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        ' The form is disposed straight after closing, so a new instance is needed to show it
        ' again.
        Me.Close()
        Me.Dispose()
    End Sub

    '-----------------------------------------------------------------------------------------------
    '顧客割当選択処理
    '-----------------------------------------------------------------------------------------------
    Private Sub rdoWariate_CheckedChanged(sender As Object, e As EventArgs) Handles rdoWariate.CheckedChanged
        ' Changing mode clears the list, because rows built for one mode point at files in the
        ' other mode's source; the user must press btnDisp again. When the choice changes, both
        ' radio handlers run.
        btnAction.Text = LanguageItemList(91)   '顧客割当
        GridIchiran.Rows.Clear()
    End Sub

    '-----------------------------------------------------------------------------------------------
    '割当解除選択処理
    '-----------------------------------------------------------------------------------------------
    Private Sub rdoKaijyo_CheckedChanged(sender As Object, e As EventArgs) Handles rdoKaijyo.CheckedChanged
        btnAction.Text = LanguageItemList(92)   '顧客割当解除
        GridIchiran.Rows.Clear()
    End Sub

    '-----------------------------------------------------------------------------------------------
    '一覧表示処理
    '-----------------------------------------------------------------------------------------------
    Private Sub btnDisp_Click(sender As Object, e As EventArgs) Handles btnDisp.Click

        MsgOut(lblMsg, "INFO", "")    'メッセージクリア

        ' The wait cursor covers a list build that may scan many folders or records.
        Cursor = Cursors.WaitCursor

        If rdoWariate.Checked = True Then
            Call DispWariateIchiran()
        Else
            Call DispKaijyoIchiran()
        End If

        ' This completion message replaces any error set by the builder, such as a failed record
        ' lookup in release mode, and it appears even when nothing was listed.
        MsgOut(lblMsg, "INFO", LanguageItemList(95))

        Cursor = Cursors.Default

    End Sub

    '-----------------------------------------------------------------------------------------------
    '顧客割当／解除処理
    '-----------------------------------------------------------------------------------------------
    Private Sub btnAction_Click(sender As Object, e As EventArgs) Handles btnAction.Click

        Dim max, sel As Integer
        Dim row As Integer

        MsgOut(lblMsg, "INFO", "")    'メッセージクリア

        'お客様名未選択の場合
        If txtKNo.Text.Trim = "" Then
            MsgOut(lblMsg, "ERR", LanguageItemList(96))   'お客様が選択されていません。 
            GoTo proc_end
        End If

        max = GridIchiran.RowCount

        If max = 0 Then
            MsgOut(lblMsg, "ERR", LanguageItemList(617))
            GoTo proc_end
        End If

        sel = 0
        For row = 0 To GridIchiran.RowCount - 1
            ' Check cells start as Boolean False when rows are built, so comparing with True
            ' counts the ticked rows; for example, 5 rows with 2 ticked give sel = 2.
            If GridIchiran(1, row).Value = True Then
                sel = sel + 1
            End If
        Next

        If sel = 0 Then
            MsgOut(lblMsg, "ERR", LanguageItemList(617))
            GoTo proc_end
        End If

        Cursor = Cursors.WaitCursor

        ' The list is rebuilt from its source whether or not the action succeeded, so processed
        ' files drop out and all ticks are cleared; the returned flags are not used.
        If rdoWariate.Checked Then
            Call KokyakuWariate()
            Call DispWariateIchiran()
        Else
            ' Release asks for Yes/No confirmation first; answering No leaves files, records and
            ' the list unchanged.
            If MessageBox.Show(LanguageItemList(98) & vbCr & vbCr & LanguageItemList(99), LanguageItemList(97), MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                Call KokyakuKaijyo()
                Call DispKaijyoIchiran()
            End If
        End If

proc_end:
        Cursor = Cursors.Default
    End Sub

    '-----------------------------------------------------------------------------------------------
    'お客様選択処理
    '-----------------------------------------------------------------------------------------------
    Private Sub btnKokyaku_Click(sender As Object, e As EventArgs) Handles btnKokyaku.Click
        Dim objDA As New clsDataAccess
        Dim objKokyaku As New clsDefine.KOKYAKU
        ' Both dialogs are created, but only the one for LanguageType 0 or 1 is shown; for any
        ' other value no dialog opens and dlgkekka stays Cancel.
        Dim objKokyakuDlg As New dlgKokyaku
        Dim objKokyakuDlgEN As New dlgKokyakuEN

        Dim sKokyakuName As String = String.Empty
        Dim sKokyakuCode As String = String.Empty
        Dim dlgkekka As DialogResult = Windows.Forms.DialogResult.Cancel

        Call MsgOut(lblMsg, "INFO", "")    'メッセージクリア

        Select Case LanguageType
            Case 0  '日本語
                ' ダイアログを表示する
                objKokyakuDlg.pbTop = Me.Top + 210
                objKokyakuDlg.pbLeft = Me.Left + 25
                objKokyakuDlg.ShowDialog()
                dlgkekka = objKokyakuDlg.DialogResult
                sKokyakuName = objKokyakuDlg.sKokyakuName
                sKokyakuCode = objKokyakuDlg.sKokyakuCode
            Case 1  '英語
                ' ダイアログを表示する
                objKokyakuDlgEN.pbTop = Me.Top + 210
                objKokyakuDlgEN.pbLeft = Me.Left + 25
                objKokyakuDlgEN.ShowDialog()
                dlgkekka = objKokyakuDlgEN.DialogResult
                sKokyakuName = objKokyakuDlgEN.sKokyakuName
                sKokyakuCode = objKokyakuDlgEN.sKokyakuCode
        End Select

        ' Only OK with a non-blank name changes the chosen customer; Cancel or a blank name keeps
        ' the previous one.
        If dlgkekka = Windows.Forms.DialogResult.OK Then
            If sKokyakuName.Trim <> String.Empty Then
                txtName.Text = sKokyakuName
                txtKNo.Text = sKokyakuCode
                ' The text boxes are filled before the lookup, so the chosen code stays in txtKNo
                ' even when GetKokyakuInfo returns False.
                objKokyaku.sKokyakuNo = txtKNo.Text
                If objDA.GetKokyakuInfo(objKokyaku, frmMain.sArrKokyaku) = False Then           '顧客情報を取得する
                    Call MsgOut(lblMsg, "ERR", LanguageItemList(100)) '選択されたお客様のデータがありません。
                    GoTo proc_end
                End If
            End If
        End If

        ' This line is also reached on Cancel, so the success message shows then too; only a
        ' failed lookup skips it.
        Call MsgOut(lblMsg, "INFO", LanguageItemList(101)) '正常に処理終了しました。

proc_end:
        objKokyakuDlg = Nothing
        objKokyakuDlgEN = Nothing
    End Sub

    '-----------------------------------------------------------------------------------------------
    '全て選択処理　CLICK
    '-----------------------------------------------------------------------------------------------
    Private Sub btnAllSelect_Click(sender As Object, e As EventArgs) Handles btnAllSelect.Click
        Dim row As Integer

        ' Ticks every row currently in the grid; btnAllKaijyo_Click below clears them the same
        ' way.
        For row = 0 To GridIchiran.RowCount - 1
            GridIchiran(1, row).Value = True
        Next

    End Sub

    '-----------------------------------------------------------------------------------------------
    '選択解除　CLICK
    '-----------------------------------------------------------------------------------------------
    Private Sub btnAllKaijyo_Click(sender As Object, e As EventArgs) Handles btnAllKaijyo.Click
        Dim row As Integer

        For row = 0 To GridIchiran.RowCount - 1
            GridIchiran(1, row).Value = False
        Next

    End Sub

    '-----------------------------------------------------------------------------------------------
    '顧客割当可能な測定データ一覧　表示処理
    '-----------------------------------------------------------------------------------------------
    Private Sub DispWariateIchiran()
        Dim objF As New clsFileIO
        Dim objDefine As New clsDefine()
        Dim objLine As DataGridViewRow
        Dim sUnknownPath As String
        Dim sDir() As String = {""}
        Dim sFiles() As String = {""}
        Dim sFile() As String = {""}
        Dim sDPath As String
        Dim dir As Integer
        Dim file As Integer
        Dim files As Integer
        Dim row As Integer
        Dim sKind As String
        Dim num As Integer

        ' UNKNOWN sits one level above the startup folder; the trailing backslash is part of the
        ' prefix length used to cut out folder names.
        sUnknownPath = Application.StartupPath & "\..\UNKNOWN\"

        GridIchiran.Rows.Clear()

        'ディレクトリ一覧取得
        If objF.pfGetDirs(sUnknownPath, "????????", sDir) = True Then
            For dir = 0 To sDir.Length - 1
                ' pfGetDirs returns full paths, and the prefix is cut by the length of
                ' sUnknownPath, so the returned paths must start with exactly this string; the 8
                ' characters after it are the folder name.
                sDir(dir) = sDir(dir).Substring(sUnknownPath.Length, 8)
            Next
            'ディレクトリ一覧を降順にソート
            Array.Sort(sDir)
            ' Sort then Reverse gives descending order; for example, folder 00000002 is listed
            ' before 00000001.
            Array.Reverse(sDir)
            ' num runs across all folders, so rows are numbered 1, 2, 3 through the whole list
            ' rather than restarting for each folder.
            num = 0
            For dir = 0 To sDir.Length - 1
                sDPath = sUnknownPath & sDir(dir) & "\"
                'ファイル一覧取得
                If objF.pfGetFiles(sDPath, "????????.CSV", sFile) = True Then
                    ' files counts the names accepted for this folder. sFiles only grows through
                    ' ReDim Preserve, so entries past files - 1 may be left over from an earlier
                    ' folder and are never read.
                    files = 0
                    For file = 0 To sFile.Length - 1
                        ' Keeps only full paths exactly 12 characters longer than the folder path,
                        ' an 8-character name plus .CSV, whatever else the pattern search returns.
                        If sFile(file).Length = (sDPath.Length + 8 + 4) Then
                            ReDim Preserve sFiles(files)
                            sFiles(files) = sFile(file)
                            files += 1
                        End If
                    Next
                    For file = 0 To files - 1
                        ' Removes the folder path so that only the 12-character file name remains.
                        sFiles(file) = sFiles(file).Substring(sDPath.Length, 8 + 4)
                    Next
                    '一覧に表示
                    For file = 0 To files - 1
                        objLine = New DataGridViewRow()
                        objLine.CreateCells(GridIchiran)
                        With objLine
                            num += 1
                            .Cells(0).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                            .Cells(0).Value = num
                            .Cells(1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                            .Cells(1).Value = False
                            .Cells(2).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            .Cells(2).Value = sDir(dir)
                            .Cells(3).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            .Cells(3).Value = sFiles(file)
                            .Cells(4).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                            .Cells(4).Value = DirDateToDispString(sDir(dir))
                            .Cells(5).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                            ' The file name carries time and kind. Characters 0-1, 2-3 and 6-7
                            ' give hours, minutes and seconds, and characters 4-5 (Length - 8 on a
                            ' 12-character name) give the kind code. For example, 10305145.CSV
                            ' shows 10:30:45 with kind 51.
                            .Cells(5).Value = sFiles(file).Substring(0, 2) & ":" & sFiles(file).Substring(2, 2) & ":" & sFiles(file).Substring(6, 2)
                            sKind = sFiles(file).Substring(sFiles(file).Length - 8, 2)
                            .Cells(6).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            ' The kind's index in objDefine.P_CsvKind picks the display name from
                            ' P_CsvKindName, so both lists must keep the same order; an unknown
                            ' code shows an empty cell.
                            row = Array.IndexOf(objDefine.P_CsvKind, sKind)
                            If row >= 0 Then
                                .Cells(6).Value = P_CsvKindName(row)
                            Else
                                .Cells(6).Value = ""
                            End If
                        End With
                        GridIchiran.Rows.Add(objLine)
                    Next
                End If
            Next
            ' The grid scrolls to the top only when rows were added, since index 0 must be an
            ' existing row.
            If num > 0 Then
                GridIchiran.FirstDisplayedScrollingRowIndex = 0
            End If
            GridIchiran.Visible = True
        End If

        objF = Nothing
        objDefine = Nothing

    End Sub

    '-----------------------------------------------------------------------------------------------
    '顧客割当用一覧 表示処理
    '-----------------------------------------------------------------------------------------------
    Private Sub DispKaijyoIchiran()
        Dim objDA As New clsDataAccess
        Dim objDefine As New clsDefine()
        Dim objLine As DataGridViewRow
        Dim sDirArr() As String = {""}
        Dim sFileArr() As String = {""}
        Dim row As Integer
        Dim kindIdx As Integer
        Dim sKokyakuNo As String = String.Empty
        Dim sKind As String
        Dim num As Integer

        GridIchiran.Rows.Clear()    '行削除

        ' 測定管理情報取得
        sKokyakuNo = txtKNo.Text

        ' GetKeisokuKanri fills sDirArr and sFileArr as parallel arrays, entry i being one
        ' folder/file pair. An empty first folder name means there are no records, and the grid
        ' stays empty.
        If objDA.GetKeisokuKanri(sKokyakuNo, sDirArr, sFileArr, frmMain.sArrSokutei) Then
            If sDirArr(0).Length = 0 Then
                Exit Sub
            End If
        Else
            ' 測定管理のデータ取得エラー 
            Call MsgOut(lblMsg, "ERR", LanguageItemList(102) & sKokyakuNo)
            Exit Sub
        End If

        num = 0
        ' Each pair becomes a row laid out as in DispWariateIchiran, so stored file names must
        ' have at least 8 characters for the time and kind substrings.
        For row = 0 To sDirArr.Length - 1
            objLine = New DataGridViewRow()
            objLine.CreateCells(GridIchiran)
            With objLine
                num += 1
                .Cells(0).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                .Cells(0).Value = num
                .Cells(1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Cells(1).Value = False
                .Cells(2).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Cells(2).Value = sDirArr(row)
                .Cells(3).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Cells(3).Value = sFileArr(row)
                .Cells(4).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Cells(4).Value = DirDateToDispString(sDirArr(row))
                .Cells(5).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Cells(5).Value = sFileArr(row).Substring(0, 2) & ":" & sFileArr(row).Substring(2, 2) & ":" & sFileArr(row).Substring(6, 2)
                sKind = sFileArr(row).Substring(sFileArr(row).Length - 8, 2)
                .Cells(6).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                kindIdx = Array.IndexOf(objDefine.P_CsvKind, sKind)
                If kindIdx >= 0 Then
                    .Cells(6).Value = P_CsvKindName(kindIdx)
                Else
                    .Cells(6).Value = ""
                End If
            End With
            GridIchiran.Rows.Add(objLine)
        Next
        ' At least one row exists here, because the empty case returned above.
        GridIchiran.FirstDisplayedScrollingRowIndex = 0
        GridIchiran.Visible = True

        objDA = Nothing
        objDefine = Nothing

    End Sub

    '-----------------------------------------------------------------------------------------------
    '顧客割当処理
    '-----------------------------------------------------------------------------------------------
    Private Function KokyakuWariate() As Boolean
        Dim objDA As New clsDataAccess
        Dim bolRtn As Boolean
        Dim row As Integer
        Dim sCsvPath, sUnknownPath As String
        Dim sDir As String
        Dim sFile As String
        Dim sErr As String = ""
        Dim sErrMsg As String = ""
        Dim sel As Integer

        MsgOut(lblMsg, "INFO", "")    'メッセージクリア

        Cursor = Cursors.WaitCursor

        bolRtn = False

        ' This first pass only checks. If ChkKeisokuKanri returns True for any ticked file, that
        ' file is already in the management data, and the action stops before any record or file
        ' is changed.
        sel = 0
        For row = 0 To GridIchiran.RowCount - 1
            If GridIchiran(1, row).Value = True Then
                sel += 1
                sDir = GridIchiran(2, row).Value
                sFile = GridIchiran(3, row).Value
                If objDA.ChkKeisokuKanri(sDir, sFile, sErr, frmMain.sArrSokutei) Then
                    ' 管理情報に重複データあり 
                    Call MsgOut(lblMsg, "ERR", sDir & "\" & sFile & LanguageItemList(103) & sErr & LanguageItemList(104))
                    GoTo proc_end
                End If
            End If
        Next

        If sel = 0 Then
            ' 対象データなし 
            Call MsgOut(lblMsg, "ERR", LanguageItemList(105))
        Else
            ' The second pass finishes each ticked row before moving on: add the record, copy to
            ' CSV, then delete from UNKNOWN. The first failure stops the loop, so earlier rows
            ' stay done, later rows stay untouched, and a failed copy or delete leaves the record
            ' just added in place.
            For row = 0 To GridIchiran.RowCount - 1
                If GridIchiran(1, row).Value = True Then
                    sDir = GridIchiran(2, row).Value
                    sFile = GridIchiran(3, row).Value
                    sCsvPath = Application.StartupPath & "\..\CSV\"
                    sUnknownPath = Application.StartupPath & "\..\UNKNOWN"

                    ' 測定管理への追加
                    If objDA.MakeKeisokuKanriData(txtKNo.Text, sDir, sFile, frmMain.sArrSokutei) = False Then
                        Call MsgOut(lblMsg, "ERR", LanguageItemList(106) & sUnknownPath & "\" & sDir & "\" & sFile)
                        GoTo proc_end
                    End If

                    ' CSVデータコピー（未確認→CSV）＆削除
                    If CopyCsvData(sUnknownPath, sCsvPath, sDir, sFile, sErrMsg) = False Then
                        Call MsgOut(lblMsg, "ERR", LanguageItemList(107) & sCsvPath & "\" & sDir & "\" & sFile)
                        GoTo proc_end
                    End If
                    If DeleteCsvDataUnknown(sUnknownPath, sDir, sFile, sErrMsg) = False Then
                        Call MsgOut(lblMsg, "ERR", LanguageItemList(108) & sUnknownPath & "\" & sDir & "\" & sFile)
                        GoTo proc_end
                    End If
                End If
            Next
            ' Success is reported only when every ticked row passed all three steps.
            bolRtn = True
            Call MsgOut(lblMsg, "INFO", LanguageItemList(109))
        End If

proc_end:
        Cursor = Cursors.Default

        objDA = Nothing

        Return bolRtn

    End Function

    '-----------------------------------------------------------------------------------------------
    '顧客割当解除処理
    '-----------------------------------------------------------------------------------------------
    Private Function KokyakuKaijyo() As Boolean

        Dim bolRtn As Boolean = False
        Dim sel As Integer
        Dim row As Integer
        Dim sCsvPath, sUnknownPath As String
        Dim sErrMsg As String = ""
        Dim sDir As String
        Dim sFile As String

        MsgOut(lblMsg, "INFO", "")    'メッセージクリア

        bolRtn = False

        ' sCsvPath ends with a backslash and sUnknownPath does not; CopyCsvToUnknown joins sCsvPath
        ' directly to the folder name, so keep these endings as they are.
        sCsvPath = Application.StartupPath & "\..\CSV\"
        sUnknownPath = Application.StartupPath & "\..\UNKNOWN"
        sel = 0
        ' Rows are released one at a time and the first failure stops the loop; rows already
        ' released stay released.
        For row = 0 To GridIchiran.RowCount - 1
            If GridIchiran(1, row).Value = True Then
                sel += 1
                sDir = GridIchiran(2, row).Value
                sFile = GridIchiran(3, row).Value

                'CSVデータをCSVフォルダから移動（CSV⇒未確認）
                If CopyCsvToUnknown(sCsvPath, sUnknownPath, sDir, sFile, sErrMsg) = False Then
                    ' sErrMsg carries the reason set by CopyCsvToUnknown.
                    Call MsgOut(lblMsg, "ERR", LanguageItemList(110) & sErrMsg & " >" & sUnknownPath & "\" & sDir & "\" & sFile)
                    GoTo proc_end
                End If
            End If
        Next

        If sel = 0 Then
            ' 対象データなし 
            Call MsgOut(lblMsg, "ERR", LanguageItemList(111))
        Else
            bolRtn = True
            Call MsgOut(lblMsg, "INFO", LanguageItemList(112))     ' 正常に処理終了しました。
        End If

proc_end:

        ' Restores the cursor that btnAction_Click set before calling this routine.
        Cursor = Cursors.Default

        Return bolRtn

    End Function

    '-----------------------------------------------------------------------------------------------
    'CSVデータをコピー（未確認⇒CSV）
    '-----------------------------------------------------------------------------------------------
    Private Function CopyCsvData(ByVal sUnknownPath As String, ByVal sCSVPath As String, ByVal sDir As String, ByVal sName As String, ByRef sErrMsg As String) As Boolean

        Dim objF As New clsFileIO
        Dim bolRtn As Boolean
        Dim sDPathU, sDPathC As String
        Dim sFPathU, sFPathC As String

        bolRtn = False

        ' Each part is joined with a backslash, so UNKNOWN, folder D and file F give UNKNOWN\D\F.
        sDPathU = sUnknownPath & "\" & sDir
        sDPathC = sCSVPath & "\" & sDir
        sFPathU = sDPathU & "\" & sName
        sFPathC = sDPathC & "\" & sName

        ' A missing source file returns False and leaves sErrMsg untouched. Otherwise the target
        ' folder under CSV is created if absent, and then the file is copied.
        If objF.pfCheckFile(sFPathU) Then
            If objF.pfCheckDir(sDPathC) = False Then
                If objF.pfMakeDir(sDPathC) = False Then
                    sErrMsg = LanguageItemList(113) & sDPathC '"ディレクトリ作成に失敗しました。" & sDPathC 
                    GoTo proc_end
                End If
            End If
            If objF.pfCopyFile(sFPathU, sFPathC, True) = False Then
                sErrMsg = LanguageItemList(114) & sFPathU '"ファイルコピーに失敗しました。" 
                GoTo proc_end
            End If
            bolRtn = True
        End If

proc_end:

        Return bolRtn

    End Function

    '-----------------------------------------------------------------------------------------------
    'CSVデータを削除（未確認フォルダ）
    '-----------------------------------------------------------------------------------------------
    Private Function DeleteCsvDataUnknown(ByVal sUnknownPath As String, ByVal sDir As String, sName As String, ByRef sErrMsg As String) As Boolean

        Dim objF As New clsFileIO
        Dim bolRtn As Boolean
        Dim sDPathU As String
        Dim sFPathU As String
        ' An upper bound of -1 declares an empty array.
        Dim files(-1) As String

        bolRtn = False

        sFPathU = sUnknownPath & "\" & sDir & "\" & sName

        ' A missing file returns False and leaves sErrMsg untouched.
        If objF.pfCheckFile(sFPathU) Then
            If objF.pfDeleteFile(sFPathU) Then
                sDPathU = sUnknownPath & "\" & sDir
                ' After the delete, the folder is searched again with the same pattern. Because
                ' OrElse stops at files.Length >= 1, pfDeleteDir runs only when no match remains.
                ' For example, with two files left the folder stays and the result is True; with
                ' none, the result depends on the folder delete.
                If objF.pfGetFiles(sDPathU, "????????.CSV", files) Then
                    If files.Length >= 1 OrElse objF.pfDeleteDir(sDPathU) Then
                        '対象以外のファイル（不正なファイル）がある場合はディレクトリを残す
                        bolRtn = True

                    Else
                        sErrMsg = LanguageItemList(115) & sDPathU '"ディレクトリ削除に失敗しました。"

                    End If
                Else
                    sErrMsg = LanguageItemList(116) & sDPathU '"ファイル検索に失敗しました。"

                End If
            Else
                sErrMsg = LanguageItemList(117) & sFPathU '"ファイル削除に失敗しました。"
            End If
        End If

proc_end:

        Return bolRtn

    End Function

    '-----------------------------------------------------------------------------------------------
    'CSVデータをCSVフォルダからコピー（CSV⇒未確認）＆削除
    '-----------------------------------------------------------------------------------------------
    Private Function CopyCsvToUnknown(ByVal sCsvPath As String, ByVal sUnknownPath As String, ByVal sDate As String, ByVal sFileName As String, ByRef sErrMsg As String) As Boolean
        Dim objDA As New clsDataAccess
        Dim objF As New clsFileIO
        Dim bolRtn As Boolean
        Dim sDPathU As String
        Dim sFPathC, sFPathU As String
        Dim bDeleted As Boolean = False

        bolRtn = False

        ' The management record is deleted before the file is looked at, so when the file is
        ' missing or the copy fails the record is made again at the end.
        If objDA.DeleteKeisokuKanri(txtKNo.Text, sDate, sFileName, frmMain.sArrSokutei) = False Then
            sErrMsg = LanguageItemList(118) & txtKNo.Text & "," & sDate & "," & sFileName  '"測定管理情報の削除に失敗しました。"
            GoTo proc_end
        End If
        bDeleted = True

        sFPathC = sCsvPath & sDate & "\" & sFileName
        sFPathU = sUnknownPath & "\" & sDate & "\" & sFileName
        If objF.pfCheckFile(sFPathC) Then
            sDPathU = sUnknownPath & "\" & sDate
            ' The copy is tried in both branches, either after creating the missing UNKNOWN folder
            ' or at once when it already exists; only a successful copy sets bolRtn.
            If objF.pfCheckDir(sDPathU) = False Then
                If objF.pfMakeDir(sDPathU) = False Then
                    sErrMsg = LanguageItemList(119) & sUnknownPath & "\" & sDate  '"ディレクトリ作成に失敗しました。"
                    GoTo proc_end
                Else
                    If objF.pfCopyFile(sFPathC, sFPathU, True) Then
                        bolRtn = True
                    Else
                        sErrMsg = LanguageItemList(120) & sFPathC  '"ファイルコピーに失敗しました。"
                        GoTo proc_end
                    End If
                End If
            Else
                If objF.pfCopyFile(sFPathC, sFPathU, True) Then
                    bolRtn = True
                Else
                    sErrMsg = LanguageItemList(120) & sFPathC  '"ファイルコピーに失敗しました。"
                    GoTo proc_end
                End If
            End If
        Else
            sErrMsg = LanguageItemList(121) & sFileName  '"対象データファイルがCSVフォルダに存在しません。" & sFileName
            GoTo proc_end
        End If

proc_end:
        ' bDeleted stops a record from being made when the delete itself failed. The result of
        ' remaking the record is not checked, so a failure there shows no message.
        If bDeleted And Not bolRtn Then objDA.MakeKeisokuKanriData(txtKNo.Text, sDate, sFileName, frmMain.sArrSokutei)
        objDA = Nothing

        Return bolRtn
    End Function

    '-----------------------------------------------------------------------------------------------
    'メッセージ出力処理
    '-----------------------------------------------------------------------------------------------
    Private Sub MsgOut(ByVal objMsg As Label, ByVal sMode As String, ByVal sMsg As String)
        ' Callers pass "ERR" (red) or "INFO" (blue), and any other mode shows black; an empty sMsg
        ' clears the label.
        Select Case sMode
            Case "ERR"
                objMsg.ForeColor = Color.Red
            Case "INFO"
                objMsg.ForeColor = Color.Blue
            Case Else
                objMsg.ForeColor = Color.Black
        End Select
        objMsg.Text = sMsg

    End Sub

    Private Sub vsBarWari_VisibleChanged(sender As Object, e As EventArgs)
        ' When the grid hides the bar, it is moved back to the right inner edge and shown again.
        ' Its x is client width minus bar width minus 1, y is 1, and its height is client height
        ' minus hMargin. For example, an 830 by 400 client with a 17-wide bar gives location (812,
        ' 1) and height 398. Showing it fires this handler again, but Visible is then True, so
        ' nothing repeats.
        If Not vsBarWari.Visible Then
            Dim hMargin = 2
            vsBarWari.Location = New System.Drawing.Point(GridIchiran.ClientRectangle.Width - vsBarWari.Width - 1, 1)
            vsBarWari.Size = New System.Drawing.Size(vsBarWari.Width, GridIchiran.ClientRectangle.Height - hMargin)
            vsBarWari.Show()
        End If
    End Sub

End Class
