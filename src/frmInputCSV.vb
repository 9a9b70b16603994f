''' <summary>
''' Screen for listing the measurement files on the chosen SD card and copying the ticked ones
''' into ..\CSV\&lt;yyyyMMdd&gt;\ and ..\UNKNOWN\&lt;yyyyMMdd&gt;\, where frmWariate assigns them to a
''' customer. Files already registered are skipped.
''' </summary>
Public Class frmInputCSV

    ''' <summary>
    ''' 言語パック選択を反映する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmInputCSV_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' Each caption comes from clsLanguage.LanguageItemList by fixed index; items 21 to 27
        ' label grid columns 0 to 6 in order, so the grid must keep this seven-column layout.
        Me.Text = CType(clsLanguage.LanguageItemList(16), String)                   'フォームタイトル
        Me.Label1.Text = CType(clsLanguage.LanguageItemList(17), String)            'ＳＤカード所在
        Me.btnDriveSel.Text = CType(clsLanguage.LanguageItemList(18), String)
        Me.btnDisp.Text = CType(clsLanguage.LanguageItemList(19), String)
        Me.Label2.Text = CType(clsLanguage.LanguageItemList(20), String)            '測定データ一覧
        Me.GridIchiran.Columns(0).HeaderText = CType(clsLanguage.LanguageItemList(21), String)
        Me.GridIchiran.Columns(1).HeaderText = CType(clsLanguage.LanguageItemList(22), String)
        Me.GridIchiran.Columns(2).HeaderText = CType(clsLanguage.LanguageItemList(23), String)
        Me.GridIchiran.Columns(3).HeaderText = CType(clsLanguage.LanguageItemList(24), String)
        Me.GridIchiran.Columns(4).HeaderText = CType(clsLanguage.LanguageItemList(25), String)
        Me.GridIchiran.Columns(5).HeaderText = CType(clsLanguage.LanguageItemList(26), String)
        Me.GridIchiran.Columns(6).HeaderText = CType(clsLanguage.LanguageItemList(27), String)
        Me.btnInputCSV.Text = CType(clsLanguage.LanguageItemList(28), String)
        Me.btnAllSelect.Text = CType(clsLanguage.LanguageItemList(29), String)
        Me.btnAllKaijyo.Text = CType(clsLanguage.LanguageItemList(30), String)
        Me.btnClose.Text = CType(clsLanguage.LanguageItemList(31), String)

        ' The card box changes only through the drive dialog.
        Me.txtCardPas.Text = ""
        Me.txtCardPas.BackColor = Color.White
        Me.txtCardPas.Enabled = False

        'Formのボーダースタイル　変更不能
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle

        'グリッド
        With Me.GridIchiran
            Dim col As DataGridViewColumn
            ' With sorting off, rows stay in the order btnDisp_Click adds them, so the numbers in
            ' column 0 run 1, 2, 3… from top to bottom.
            For Each col In .Columns
                'ソート禁止
                col.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .AllowUserToAddRows = False
            .RowHeadersVisible = False
            ' Only one row can be selected at a time. Ticking is done through the checkbox column
            ' 1, which is the only editable column and the one that btnAllSelect, btnAllKaijyo and
            ' btnInputCSV read.
            .MultiSelect = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            .Columns(0).ReadOnly = True         'No
            .Columns(1).ReadOnly = False        'チェックボックス
            .Columns(2).ReadOnly = True         'フォルダ名
            ' Columns 2 and 3 are hidden but hold the raw folder and file names that
            ' btnInputCSV_Click joins into copy paths. Columns 4 to 6 only show display forms
            ' derived from them.
            .Columns(2).Visible = False
            .Columns(3).ReadOnly = True         'ファイル名
            .Columns(3).Visible = False
            .Columns(4).ReadOnly = True         '測定日
            .Columns(5).ReadOnly = True         '時刻
            .Columns(6).ReadOnly = True         '種別
        End With

        'メッセージエリア
        MsgOut(Me.lblMsg, "INFO", CType(clsLanguage.LanguageItemList(38), String))    '取り込むSDカードを選択して下さい。

    End Sub

    ''' <summary>
    ''' フォームを閉じる
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        ' Close alone does not dispose a form shown with ShowDialog, so the explicit Dispose
        ' releases the form whether it was shown modally or not.
        Me.Close()
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' SDカードドライブを選択する
    ''' </summary>
    Private Sub btnDriveSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDriveSel.Click

        Dim cFiles As New clsFileIO()

        'ドライブ選択ダイアログ表示
        Dim dlgDrv As New dlgDrive()
        dlgDrv.ShowDialog()
        ' A cancelled dialog leaves the path box and the grid exactly as they were.
        If dlgDrv.DialogResult <> Windows.Forms.DialogResult.OK Then Exit Sub
        If dlgDrv.pSetDrive.Trim = "" Then
            MsgOut(Me.lblMsg, "ERR", CType(clsLanguage.LanguageItemList(32), String))  'SDカードを選択して下さい。
            Exit Sub
        End If
        ' The grid is emptied along with the new path, because btnInputCSV_Click builds each
        ' source from txtCardPas plus the row's folder and file. Old rows would otherwise be
        ' copied from the wrong card.
        Me.txtCardPas.Text = dlgDrv.pSetDrive
        Me.GridIchiran.Rows.Clear()

        'フォルダ存在チェック
        If cFiles.pfCheckDir(Me.txtCardPas.Text) = False Then
            MsgOut(Me.lblMsg, "ERR", CType(clsLanguage.LanguageItemList(33), String))  'SDカードのフォルダが見つかりません。
        Else
            MsgOut(Me.lblMsg, "INFO", CType(clsLanguage.LanguageItemList(39), String))  '一覧表示を押して下さい。
        End If

    End Sub

    ''' <summary>
    ''' SDカード上の測定データ（日付フォルダ\HHmmKKss.CSV）を一覧表示する
    ''' </summary>
    Private Sub btnDisp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisp.Click

        Dim cFiles As New clsFileIO()
        Dim cDef As New clsDefine
        Dim sDirs() As String = Nothing
        Dim idx As Integer
        Dim grlp As Integer = 0
        Dim DataRow As DataGridViewRow

        ' Clearing first means every early exit below leaves an empty list, not rows from a
        ' previous listing.
        Me.GridIchiran.Rows.Clear()

        If Me.txtCardPas.Text.Trim() = "" Then
            MsgOut(Me.lblMsg, "ERR", CType(clsLanguage.LanguageItemList(32), String))  'SDカードを選択して下さい。
            Exit Sub
        End If
        ' OrElse skips pfGetDirs when the card check fails. sDirs is filled only through the ByRef
        ' argument.
        If cFiles.pfCheckDir(Me.txtCardPas.Text) = False OrElse
           cFiles.pfGetDirs(Me.txtCardPas.Text, clsDefine.P_CSV_DIRPTN, sDirs) = False Then
            MsgOut(Me.lblMsg, "ERR", CType(clsLanguage.LanguageItemList(33), String))  'SDカードのフォルダが見つかりません。
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        ' All folders share one parent and date names have equal length, so sorting the full paths
        ' lists rows folder by folder in name order.
        Array.Sort(sDirs)
        For Each sDirPath As String In sDirs
            ' Date folders only: the card's LIST folder holds what frmOutPutCsv wrote.
            Dim sDate As String = IO.Path.GetFileName(sDirPath)
            ' Only names with exactly the length of P_CSV_DIRPTN and a numeric value pass. A
            ' folder such as "LIST" fails both tests and is skipped.
            If sDate.Length <> clsDefine.P_CSV_DIRPTN.Length OrElse Not IsNumeric(sDate) Then Continue For

            Dim sFiles() As String = Nothing
            ' A folder whose file search fails is skipped silently, and the scan continues with
            ' the next folder.
            If cFiles.pfGetFiles(sDirPath, clsDefine.P_CSV_SEARCHPTN, sFiles) = False Then Continue For
            Array.Sort(sFiles)
            For Each sFilePath As String In sFiles
                Dim sFile As String = IO.Path.GetFileName(sFilePath)
                ' The length check guards the Substring calls below, which read characters 0 to 7
                ' of the name.
                If sFile.Length <> clsDefine.P_CSV_LENGTH Then Continue For

                DataRow = New System.Windows.Forms.DataGridViewRow
                DataRow.CreateCells(Me.GridIchiran)
                ' grlp both numbers the rows from 1 and tells, after the loops, whether any file
                ' was listed at all.
                grlp += 1
                DataRow.Cells(0).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                DataRow.Cells(0).Value = grlp
                DataRow.Cells(1).Value = False
                DataRow.Cells(2).Value = sDate
                DataRow.Cells(3).Value = sFile
                DataRow.Cells(4).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                DataRow.Cells(4).Value = clsLanguage.DirDateToDispString(sDate)
                DataRow.Cells(5).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                ' Characters 4 and 5 are left out of the time because they carry the kind code.
                ' For example, "1030AB45.CSV" shows "10:30:45", and "AB" is the kind.
                DataRow.Cells(5).Value = sFile.Substring(0, 2) & ":" & sFile.Substring(2, 2) & ":" & sFile.Substring(6, 2)
                ' The code's position in cDef.P_CsvKind selects the name in
                ' clsLanguage.P_CsvKindName, so the two arrays must stay in the same order. A code
                ' not in the list leaves the kind cell blank.
                idx = Array.IndexOf(cDef.P_CsvKind, sFile.Substring(4, 2))
                DataRow.Cells(6).Value = If(idx >= 0, clsLanguage.P_CsvKindName(idx), "")
                Me.GridIchiran.Rows.Add(DataRow)
            Next
        Next
        Me.Cursor = Cursors.Default

        If grlp = 0 Then
            MsgOut(Me.lblMsg, "ERR", CType(clsLanguage.LanguageItemList(617), String))  'データが選択されていません。
        Else
            MsgOut(Me.lblMsg, "INFO", CType(clsLanguage.LanguageItemList(34), String))  '取り込むデータを選択して下さい。
        End If

    End Sub

    ''' <summary>
    ''' 一覧の全選択処理
    ''' </summary>
    Private Sub btnAllSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllSelect.Click
        ' AllowUserToAddRows is False, so RowCount covers only the listed files and no empty
        ' new-row line.
        For idx As Integer = 0 To Me.GridIchiran.RowCount - 1
            Me.GridIchiran.Item(1, idx).Value = True
        Next
    End Sub

    ''' <summary>
    ''' 全選択解除処理
    ''' </summary>
    Private Sub btnAllKaijyo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllKaijyo.Click
        For idx As Integer = 0 To Me.GridIchiran.RowCount - 1
            Me.GridIchiran.Item(1, idx).Value = False
        Next
    End Sub

    ''' <summary>
    ''' 選択されたCSVファイルをCSVフォルダとUNKNOWNフォルダに取り込む
    ''' </summary>
    Private Sub btnInputCSV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInputCSV.Click

        Dim cFiles As New clsFileIO()
        Dim cData As New clsDataAccess
        ' Every ticked file is copied into both folders under the parent of the program folder,
        ' each time into a subfolder named after the card's date folder.
        Dim sDests() As String = {Application.StartupPath & "\..\CSV\", Application.StartupPath & "\..\" & clsDefine.P_CSV_UNKNOWN_DIR & "\"}
        Dim iCnt As Integer = 0
        Dim iSkip As Integer = 0

        ' Blanks any message left from an earlier action before the checks below.
        MsgOut(Me.lblMsg, "INFO", "")

        If Me.txtCardPas.Text.Trim() = "" Then
            MsgOut(Me.lblMsg, "ERR", CType(clsLanguage.LanguageItemList(32), String))  'SDカードを選択して下さい。
            Exit Sub
        End If
        ' The card is checked again because it may have been removed or changed since the list was
        ' shown.
        If cFiles.pfCheckDir(Me.txtCardPas.Text) = False Then
            MsgOut(Me.lblMsg, "ERR", CType(clsLanguage.LanguageItemList(33), String))  'SDカードのフォルダが見つかりません。
            Exit Sub
        End If
        For idx As Integer = 0 To Me.GridIchiran.RowCount - 1
            ' This count only rejects an empty selection; the copy loop below reads the ticks
            ' again row by row.
            If Me.GridIchiran.Item(1, idx).Value = True Then iCnt += 1
        Next
        If iCnt = 0 Then
            MsgOut(Me.lblMsg, "ERR", CType(clsLanguage.LanguageItemList(617), String))  'データが選択されていません。
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        For idx As Integer = 0 To Me.GridIchiran.RowCount - 1
            If Me.GridIchiran.Item(1, idx).Value <> True Then Continue For

            Dim sDate As String = CType(Me.GridIchiran.Item(2, idx).Value, String)
            Dim sFile As String = CType(Me.GridIchiran.Item(3, idx).Value, String)

            '登録済のデータは取り込まない
            If cData.ChkTourokuSumi(sDate, sFile, frmMain.sArrSokutei) Then
                iSkip += 1
                Continue For
            End If

            ' The path is joined by plain concatenation, so the card path text must already end
            ' with a backslash.
            Dim sOrgPath As String = Me.txtCardPas.Text & sDate & "\" & sFile
            For Each sDest As String In sDests
                ' OrElse skips the copy when the folder cannot be made. Either failure for either
                ' destination ends the whole import.
                If cFiles.pfMakeDir(sDest & sDate) = False OrElse
                   cFiles.pfCopyFile(sOrgPath, sDest & sDate & "\" & sFile, True) = False Then
                    ' Files copied before the failure stay in place, and later rows are not tried.
                    ' The message names the source file and the target folder.
                    Me.Cursor = Cursors.Default
                    MsgOut(Me.lblMsg, "ERR", CType(clsLanguage.LanguageItemList(35), String) & sOrgPath & " > " & sDest & sDate)  '取込に失敗しました。
                    Exit Sub
                End If
            Next
        Next
        Me.Cursor = Cursors.Default

        ' When rows were skipped, message 37 and the skip count follow the completion message, for
        ' example "… 2" for two registered files.
        If iSkip > 0 Then
            MsgOut(Me.lblMsg, "INFO", CType(clsLanguage.LanguageItemList(36), String) & "  " & CType(clsLanguage.LanguageItemList(37), String) & iSkip.ToString)
        Else
            MsgOut(Me.lblMsg, "INFO", CType(clsLanguage.LanguageItemList(36), String))  '取込完了
        End If

    End Sub

    ''' <summary>
    ''' メッセージを表示する
    ''' </summary>
    Private Sub MsgOut(ByVal objMsg As Label, ByVal sMode As String, ByVal sMsg As String)
        ' Any mode other than "ERR" or "INFO" shows black text.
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

End Class
