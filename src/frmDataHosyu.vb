' Runs a three-tab maintenance window over the CSV, UNKNOWN and DATA folders that sit one level
' above the startup folder. The first tab lists measurement files and deletes the rows whose check
' column is ticked, then lists them again. The list comes either from clsDataAccess lookups by the
' code in lblKokyakuCode or the date in lblSokuteibi, or from a scan of the UNKNOWN folder tree.
' The second tab copies the three folders into a named folder at a chosen location. The third tab
' copies them back from such a folder, or empties them, and then has frmMain.fReadData reload.
Option Explicit On

Public Class frmDataHosyu

    ''' <summary>
    ''' Set once at load to "TrPC" plus the load day as yyyyMMdd. It is the suggested backup folder
    ''' name on the backup tab. It is also the prefix of the _CSV, _UNKNOWN and _DATA folders that
    ''' restore moves aside under BACKUP, so a window left open past midnight still uses the day it
    ''' was loaded.
    ''' </summary>
    Dim BackupDefault As String         'バックアップデフォルトファイル名
    ''' <summary>
    ''' Holds the grid's own vertical scroll bar, found among GridIchiran.Controls at load, so that
    ''' vsBarHosyu_VisibleChanged can keep it shown.
    ''' </summary>
    Dim vsBarHosyu As System.Windows.Forms.VScrollBar
 
    ''' <summary>
    ''' フォームがロードされた
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmDataHosyu_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim stoday As String

        'タブコントローラの表示設定（タブの高さを20pix、各プロパティを所有者描画に設定)
        Call TabControl1_Init()

        ' Every caption is read from clsLanguage.LanguageItemList by a fixed index, so one layout
        ' serves each language; changing an index changes which text appears.
        Me.Text = CStr(clsLanguage.LanguageItemList(349))     'フォーム名
        Me.TabControl1.TabPages(0).Text = CStr(clsLanguage.LanguageItemList(350))   'TAB名
        Me.TabControl1.TabPages(1).Text = CStr(clsLanguage.LanguageItemList(351))   'TAB名
        Me.TabControl1.TabPages(2).Text = CStr(clsLanguage.LanguageItemList(352))   'TAB名
        Me.rdoKokyaku.Text = CStr(clsLanguage.LanguageItemList(353))               '顧客割当済データの削除
        Me.rdoUnknown.Text = CStr(clsLanguage.LanguageItemList(354))               '未登録データの削除
        Me.Label4.Text = CStr(clsLanguage.LanguageItemList(355))                   '顧客名
        Me.Label24.Text = CStr(clsLanguage.LanguageItemList(356))                  '測定日
        Me.Label7.Text = CStr(clsLanguage.LanguageItemList(357))
        Me.Label1.Text = CStr(clsLanguage.LanguageItemList(358))
        Me.Label3.Text = CStr(clsLanguage.LanguageItemList(359))                   '測定データ一覧
        ' The header indices follow the grid's column order, and DispKokyakuIchiran,
        ' DispMitourokuIchiran and the delete routines all rely on that order when they read or
        ' write cells by position.
        Me.GridIchiran.Columns(0).HeaderText = CStr(clsLanguage.LanguageItemList(360))   'No
        Me.GridIchiran.Columns(1).HeaderText = CStr(clsLanguage.LanguageItemList(361))   '選択
        Me.GridIchiran.Columns(2).HeaderText = CStr(clsLanguage.LanguageItemList(362))   '格納フォルダ
        Me.GridIchiran.Columns(3).HeaderText = CStr(clsLanguage.LanguageItemList(363))   'CSVファイル
        Me.GridIchiran.Columns(4).HeaderText = CStr(clsLanguage.LanguageItemList(364))   '測定日
        Me.GridIchiran.Columns(5).HeaderText = CStr(clsLanguage.LanguageItemList(365))   '時刻
        Me.GridIchiran.Columns(6).HeaderText = CStr(clsLanguage.LanguageItemList(366))   '種別
        Me.GridIchiran.Columns(7).HeaderText = CStr(clsLanguage.LanguageItemList(367))   '通番
        Me.GridIchiran.Columns(8).HeaderText = CStr(clsLanguage.LanguageItemList(368))   '顧客番号
        Me.btnKokyakuShow.Text = CStr(clsLanguage.LanguageItemList(369))           '参照
        Me.btnSokuteiShow.Text = CStr(clsLanguage.LanguageItemList(370))           '参照
        Me.btnDisp.Text = CStr(clsLanguage.LanguageItemList(371))                  '一覧表示
        Me.btnAllSelect.Text = CStr(clsLanguage.LanguageItemList(29))              '全選択
        Me.btnAllKaijyo.Text = CStr(clsLanguage.LanguageItemList(373))             '選択解除
        Me.btnDelete.Text = CStr(clsLanguage.LanguageItemList(374))                'データ削除
        Me.btnClose.Text = CStr(clsLanguage.LanguageItemList(375))                 '閉じる
        Me.Label5.Text = CStr(clsLanguage.LanguageItemList(376))                   'バックアップ所在
        Me.Label6.Text = CStr(clsLanguage.LanguageItemList(377))                   'バックアップファイル名
        Me.chkDBOnly.Text = CStr(clsLanguage.LanguageItemList(378))                'データーベースのみ
        Me.btnBackupShow.Text = CStr(clsLanguage.LanguageItemList(379))            '参照
        Me.btnBackupStart.Text = CStr(clsLanguage.LanguageItemList(380))           '開始
        Me.btnBackupClose.Text = CStr(clsLanguage.LanguageItemList(381))           '閉じる
        Me.rdoRestore.Text = CStr(clsLanguage.LanguageItemList(382))               'データの復元
        Me.rdoInitDB.Text = CStr(clsLanguage.LanguageItemList(383))                'データの初期化
        Me.Label8.Text = CStr(clsLanguage.LanguageItemList(384))                   '復元ファイル
        Me.chkCopyCSV.Text = CStr(clsLanguage.LanguageItemList(385))               'データ復元DB/CSV
        Me.btnRestoreShow.Text = CStr(clsLanguage.LanguageItemList(386))           '参照
        Me.btnRestoreStart.Text = CStr(clsLanguage.LanguageItemList(387))          '開始
        Me.btnRestoreClose.Text = CStr(clsLanguage.LanguageItemList(388))          '閉じる

        'ウィンドウの外観設定(サイズ変更不可)
        Me.FormBorderStyle = FormBorderStyle.FixedSingle

        'グリッドスタイル設定
        Call SetGridStyle(GridIchiran)

        '今日の日付を取得
        stoday = Today.ToString("yyyyMMdd")
        ' The yyyyMMdd part is always 8 characters, so the default name is 12 characters long and
        ' fits within the 20-character limit set next.
        BackupDefault = "TrPC" & stoday

        ' Limits typed backup names to 20 characters; the name is appended to the chosen location
        ' as a folder name.
        txtBackupFile.MaxLength = 20

        '顧客名選択
        lblKokyakuCode.Visible = False
        ' Starts with no code selected, so the list button reports an error through
        ' DispKokyakuIchiran until a code or a date is chosen.
        lblKokyakuCode.Text = ""
        lblKokyakuName.Text = ""

        '顧客名選択
        rdoKokyaku.Checked = True
        ' If this changes the radio state, rdoKokyaku_CheckedChanged runs, enables the two
        ' selection buttons and writes the first hint into lblMsg.
        rdoUnknown.Checked = False

        'データ復元
        chkDBOnly.Checked = False

        '一覧の縦スクロールバーを取得
        For Each ctl As Control In GridIchiran.Controls
            ' Searches the grid's child controls for its built-in vertical bar; if more than one
            ' were present, the last one found would be kept.
            If TypeOf ctl Is System.Windows.Forms.VScrollBar Then
                vsBarHosyu = CType(ctl, System.Windows.Forms.VScrollBar)
                ' Mono's grid hides its bar again on every layout, so keeping it shown there never ends.
                If Type.GetType("Mono.Runtime") Is Nothing Then AddHandler vsBarHosyu.VisibleChanged, New System.EventHandler(AddressOf Me.vsBarHosyu_VisibleChanged)
            End If
        Next

        ' Shows the bar even when the grid has too few rows to need scrolling, so the list area
        ' keeps the same width whether it is empty or full.
        vsBarHosyu.Show()

    End Sub

    ''' <summary>
    ''' フォームがアクティブになった
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmDataHosyu_Activated(sender As System.Object, e As System.EventArgs) Handles MyBase.Activated
        ' Resets the size each time the window is activated. Together with the FixedSingle border,
        ' this keeps the window at 828 by 513 pixels.
        Me.Height = 513
        Me.Width = 828
    End Sub

    ''' <summary>
    ''' TABコントロールのインデックスが変わった
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TabControl1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Dim objTabCont As TabControl

        ' Reinitialises the fields of whichever tab was just entered, so values left from an
        ' earlier visit to that tab are not reused.
        objTabCont = CType(sender, TabControl)

        Select Case objTabCont.SelectedIndex
            Case 0                  'データ削除
                Me.rdoKokyaku.Checked = True
            Case 1                  'データバックアップ
                Me.lblBackupDir.Text = ""
                ' Each visit to the backup tab refills the default name and clears the location,
                ' so the location must be chosen again before btnBackupStart will copy.
                Me.txtBackupFile.Text = BackupDefault
                Call MsgOut(Me.lblBackupMsg, "INFO", CStr(clsLanguage.LanguageItemList(389)))
                Me.chkDBOnly.Checked = False        'データバックアップ
            Case 2                  'データ復元
                Me.lblRestoreFile.Text = ""
                ' Entering the restore tab always starts in copy-back mode with no source chosen,
                ' so the empty-and-reload path has to be selected on purpose.
                Me.rdoRestore.Checked = True        'データ復元
                Me.rdoInitDB.Checked = False        'データ復元
                Me.chkCopyCSV.Checked = False
        End Select
    End Sub

    ''' <summary>
    ''' 一覧のスタイル設定
    ''' </summary>
    ''' <param name="GridIchiran"></param>
    ''' <remarks></remarks>
    Private Sub SetGridStyle(ByVal GridIchiran As DataGridView)
        ' Works on the form's grid through Me, so the settings land on the form's own GridIchiran
        ' control.
        With Me.GridIchiran
            'ソート禁止
            For Each col As DataGridViewColumn In .Columns
                ' Sorting is turned off so the rows stay in the order they were built and the No
                ' column stays in sequence.
                col.SortMode = DataGridViewColumnSortMode.NotSortable
            Next

            '一覧の見出し文字列部の位置
            .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            '行追加禁止
            .AllowUserToAddRows = False

            '一覧の左端に行選択を示す三角印を非表示
            .RowHeadersVisible = False

            '一覧行複数選択禁止
            .MultiSelect = False

            '一覧行選択時選択をすべての列に適用
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect

            'サイズ変更禁止
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False

            'カラム個別設定
            .Columns(0).ReadOnly = True                 'No
            ' Only the check column can be edited. btnAllSelect, btnAllKaijyo, btnDelete and both
            ' delete routines read or write it as column 1.
            .Columns(1).ReadOnly = False                '選択
            .Columns(2).ReadOnly = True                 '格納フォルダ
            ' Columns 2, 3 and 8 are hidden, but they hold the folder, the file name and the
            ' number that the delete routines read back for each row.
            .Columns(2).Visible = False
            .Columns(3).ReadOnly = True                 'CSVファイル
            .Columns(3).Visible = False
            .Columns(4).ReadOnly = True                 '測定日
            .Columns(5).ReadOnly = True                 '時間
            .Columns(6).ReadOnly = True                 '種別
            .Columns(7).ReadOnly = True                 '通番
            .Columns(8).ReadOnly = True                 '顧客番号
            .Columns(8).Visible = False

        End With
    End Sub

    ''' <summary>
    ''' 割当済削除ラジオボタンが変更された
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub rdoKokyaku_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rdoKokyaku.CheckedChanged
        ' When rdoKokyaku is cleared, the chosen code and name are wiped and both selection
        ' buttons are disabled, because the UNKNOWN listing uses neither of them.
        If Me.rdoKokyaku.Checked Then
            Me.btnKokyakuShow.Enabled = True
            Me.btnSokuteiShow.Enabled = True
            Call MsgOut(Me.lblMsg, "INFO", CStr(clsLanguage.LanguageItemList(390)))
        Else
            lblKokyakuCode.Visible = False
            lblKokyakuCode.Text = ""
            lblKokyakuName.Text = ""
            btnKokyakuShow.Enabled = False
            btnSokuteiShow.Enabled = False
            Call MsgOut(Me.lblMsg, "INFO", CStr(clsLanguage.LanguageItemList(391)))
        End If

    End Sub

    ''' <summary>
    ''' 参照ボタン（顧客名選択）
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnKokyakuShow_Click(sender As System.Object, e As System.EventArgs) Handles btnKokyakuShow.Click
        Dim objDataAcc As clsDataAccess             'データアクセス用クラス
        Dim KokyakuInfo As clsDefine.KOKYAKU        '顧客情報構造体
        ' Both language variants are created, but only the one that matches
        ' clsLanguage.LanguageType is shown; both are disposed at the end.
        Dim dlgLang As dlgKokyaku
        Dim dlgLangEN As dlgKokyakuEN
        Dim resDLG As System.Windows.Forms.DialogResult
        Dim sKokyakuName As String = String.Empty   '選択された顧客名
        Dim sKokyakuCode As String = String.Empty   '選択された顧客番号

        'データアクセス用インスタンス生成
        objDataAcc = New clsDataAccess

        '構造体インスタンス生成
        KokyakuInfo = New clsDefine.KOKYAKU

        'ダイアログオブジェクト生成
        dlgLang = New dlgKokyaku()
        dlgLangEN = New dlgKokyakuEN
        ' Stays Cancel when LanguageType matches neither case, so only the date label is changed
        ' below.
        resDLG = DialogResult.Cancel

        '選択前メッセージクリア
        Call MsgOut(Me.lblMsg, "INFO", "")

        '顧客選択ダイアログを表示
        Select Case clsLanguage.LanguageType
            Case LanguageKind.Japanese
                ' Places the dialog 125 pixels below and 25 pixels right of this form's top-left
                ' corner through its pbTop and pbLeft members.
                dlgLang.pbTop = Me.Top + 125
                dlgLang.pbLeft = Me.Left + 25
                dlgLang.ShowDialog()
                resDLG = dlgLang.DialogResult
                sKokyakuName = dlgLang.sKokyakuName
                sKokyakuCode = dlgLang.sKokyakuCode
            Case LanguageKind.English_US
                dlgLangEN.pbTop = Me.Top + 125
                dlgLangEN.pbLeft = Me.Left + 25
                dlgLangEN.ShowDialog()
                resDLG = dlgLangEN.DialogResult
                sKokyakuName = dlgLangEN.sKokyakuName
                sKokyakuCode = dlgLangEN.sKokyakuCode
        End Select

        ' Choosing a code clears the date, and btnSokuteiShow clears the code, so at most one of
        ' the two filters is set when DispKokyakuIchiran runs.
        lblSokuteibi.Text = String.Empty

        '選択された顧客名をコントロールにセット
        If (resDLG = DialogResult.OK) AndAlso (sKokyakuName.Trim <> String.Empty) Then
            lblKokyakuName.Text = sKokyakuName
            lblKokyakuCode.Text = sKokyakuCode
            ' The labels are filled before the lookup. A code that GetKokyakuInfo cannot find in
            ' frmMain.sArrKokyaku therefore stays selected; only the message and its colour show
            ' the difference.
            KokyakuInfo.sKokyakuNo = lblKokyakuCode.Text
            '顧客情報取得
            If objDataAcc.GetKokyakuInfo(KokyakuInfo, frmMain.sArrKokyaku) = False Then
                Call MsgOut(Me.lblMsg, "ERR", CStr(clsLanguage.LanguageItemList(393)))    '顧客情報が取得できません
            Else
                Call MsgOut(Me.lblMsg, "INFO", CStr(clsLanguage.LanguageItemList(392)))    '顧客選択完了です
            End If
        End If

        'リソース解放
        dlgLang.Dispose()
        dlgLangEN.Dispose()
        dlgLang = Nothing
        objDataAcc = Nothing
        dlgLangEN = Nothing

    End Sub

    ''' <summary>
    ''' 参照ボタン（測定日選択）
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSokuteiShow_Click(sender As System.Object, e As System.EventArgs) Handles btnSokuteiShow.Click
        Dim dlgDate As dlgCalendar                  '日付選択ダイアログ
        Dim strTmpDate As String                    '測定日

        '日付選択ダイアログオブジェクト生成
        dlgDate = New dlgCalendar()

        '選択ダイアログ表示
        dlgDate.pbTop = Me.Top + 125
        dlgDate.pbLeft = Me.Left + 25
        dlgDate.ShowDialog()

        '選択結果ラベルに反映

        '顧客名はクリア
        lblKokyakuCode.Text = ""
        lblKokyakuName.Text = ""

        ' The dialog's date is converted with DirDateToDispString and kept only if
        ' DateTime.TryParse accepts the result. lblSokuteibi therefore holds either a date CDate
        ' can read or nothing, and DispKokyakuIchiran turns it back into yyyyMMdd.
        If (dlgDate.DialogResult = DialogResult.OK) AndAlso (dlgDate.sSelectDate.Trim <> "") Then
            Dim tmpDate As DateTime

            strTmpDate = clsLanguage.DirDateToDispString(dlgDate.sSelectDate)

            If DateTime.TryParse(strTmpDate, tmpDate) = True Then
                lblSokuteibi.Text = strTmpDate                                     '選択日付を取得
            End If

        End If

        'リソース解放
        dlgDate = Nothing

        Call MsgOut(Me.lblMsg, "INFO", CStr(clsLanguage.LanguageItemList(394)))            '測定日選択完了です

    End Sub

    ''' <summary>
    ''' 一覧内容表示
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDisp_Click(sender As System.Object, e As System.EventArgs) Handles btnDisp.Click
        ' False means an empty result is reported as an error; after a deletion, DispIchiranCom is
        ' called with True instead.
        Call DispIchiranCom(False)
    End Sub

    ''' <summary>
    ''' Clears lblMsg, shows the wait cursor and picks the listing by which radio button is checked.
    ''' bReDisp only affects DispKokyakuIchiran; any exception is rethrown as it is.
    ''' </summary>
    Private Sub DispIchiranCom(ByVal bReDisp As Boolean)
        Try
            Call MsgOut(Me.lblMsg, "INFO", "")              'メッセージクリア

            Me.Cursor = Cursors.WaitCursor

            If Me.rdoKokyaku.Checked Then
                Call DispKokyakuIchiran(bReDisp)
            Else
                Call DispMitourokuIchiran()
            End If

            Me.Cursor = Cursors.Default

        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Builds the grid from clsDataAccess results for the code in lblKokyakuCode or, when no code
    ''' is set, for the date in lblSokuteibi. sArrDir, sArrName and sArrBango are parallel arrays:
    ''' index i gives the folder, file name and number of one row. Every error writes to lblMsg and
    ''' jumps to LabelClose with the grid already cleared.
    ''' </summary>
    Private Sub DispKokyakuIchiran(ByVal bReDisp As Boolean)
        Dim objDataAcc As clsDataAccess             'データアクセス用クラス
        Dim objDefine As clsDefine                  '共通定数定義
        Dim GridRow As System.Windows.Forms.DataGridViewRow
        ' Each array starts with one empty element, so an array the lookup leaves untouched still
        ' has element 0 for the empty-result test below.
        Dim sArrBango() As String = {""}
        Dim sArrDir() As String = {""}
        Dim sArrName() As String = {""}
        Dim intIdx As Integer
        Dim intIdxKind As Integer
        Dim strKind As String
        Dim intRowCnt As Integer

        Dim KokyakuCode As String           '選択された顧客コード
        Dim Sokuteibi As String             '選択された測定日

        'データアクセス用インスタンス生成
        objDataAcc = New clsDataAccess
        objDefine = New clsDefine

        ' Cleared before any validation, so a rejected request leaves an empty list instead of the
        ' previous rows.
        Me.GridIchiran.Rows.Clear()

        KokyakuCode = Me.lblKokyakuCode.Text.Trim
        Sokuteibi = Me.lblSokuteibi.Text.Trim

        If KokyakuCode = "" And Sokuteibi = "" Then
            Call MsgOut(Me.lblMsg, "ERR", CStr(clsLanguage.LanguageItemList(395)))    '顧客名を選択してください
            GoTo LabelClose
        Else

            '測定日変換
            If (Sokuteibi <> "") Then
                Try
                    ' Turns the display date back into the yyyyMMdd form that the date lookup
                    ' expects; a value CDate cannot read ends the listing with an error.
                    Sokuteibi = CDate(Sokuteibi).ToString("yyyyMMdd")
                Catch ex As Exception
                    Call MsgOut(Me.lblMsg, "ERR", CStr(clsLanguage.LanguageItemList(396)))     '測定日なし
                    GoTo LabelClose
                End Try
            End If

            If KokyakuCode <> "" Then

                '顧客に該当する測定CSVを取得
                If objDataAcc.GetKeisokuKanri(KokyakuCode, sArrDir, sArrName, frmMain.sArrSokutei) Then
                    '該当データなし？
                    If sArrDir(0).Length = 0 Then
                        ' On a list refresh after a deletion, an empty result ends quietly and is
                        ' not reported as an error; DispIchiranCom has already cleared lblMsg.
                        If bReDisp Then
                            GoTo LabelClose
                        End If

                        Call MsgOut(Me.lblMsg, "ERR", CStr(clsLanguage.LanguageItemList(397)))     'データなし

                        GoTo LabelClose
                    End If

                    ' The code lookup returns no numbers, so sArrBango is grown to the length of
                    ' sArrDir and filled with the chosen code. This keeps the three arrays
                    ' parallel for the row loop.
                    For intIdx = 0 To sArrDir.Length - 1
                        ReDim Preserve sArrBango(intIdx)
                        sArrBango(intIdx) = KokyakuCode                                                      '顧客コードを設定
                    Next
                Else
                    Call MsgOut(Me.lblMsg, "ERR", CStr(clsLanguage.LanguageItemList(398) & KokyakuCode))
                    GoTo LabelClose
                End If

            Else

                ' The date lookup fills sArrBango itself, so each row carries the number the
                ' lookup returned for that entry.
                If objDataAcc.GetKeisokuKanriDate(Sokuteibi, sArrBango, sArrDir, sArrName, frmMain.sArrSokutei) Then
                    '該当データなし？
                    If sArrDir(0).Length = 0 Then
                        ' An empty date result ends without any message, whatever bReDisp is.
                        GoTo LabelClose
                    End If
                Else
                    Call MsgOut(Me.lblMsg, "ERR", CStr(clsLanguage.LanguageItemList(398) & KokyakuCode))
                    GoTo LabelClose
                End If
            End If

            intRowCnt = 0
            ' Cells are filled by column index and must match the column order used in
            ' SetGridStyle and the headers set at load.
            For intIdx = 0 To sArrDir.Length - 1

                '一覧に追加して行く
                GridRow = New System.Windows.Forms.DataGridViewRow
                GridRow.CreateCells(GridIchiran)

                With GridRow
                    intRowCnt = intRowCnt + 1

                    .Cells(0).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                    ' intRowCnt numbers the rows from 1 in the visible No column.
                    .Cells(0).Value = intRowCnt           'No

                    .Cells(1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    .Cells(1).Value = False               'Check

                    .Cells(2).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                    .Cells(2).Value = sArrDir(intIdx)           'フォルダ名

                    .Cells(3).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                    .Cells(3).Value = sArrName(intIdx)          'ファイル名

                    .Cells(4).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    ' The folder name goes through DirDateToDispString, so the folder name is
                    ' taken to be the date in the same form the date dialog returns.
                    .Cells(4).Value = clsLanguage.DirDateToDispString(sArrDir(intIdx))          '測定日

                    .Cells(5).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    ' Takes the time from fixed positions in the file name, characters 0-1, 2-3
                    ' and 6-7. A name such as 10302511.CSV therefore shows 10:30:11, and any name
                    ' shorter than 8 characters would make Substring throw.
                    .Cells(5).Value = sArrName(intIdx).Substring(0, 2) & ":" & sArrName(intIdx).Substring(2, 2) & ":" & sArrName(intIdx).Substring(6, 2)                 '時間

                    ' Takes two characters starting 8 from the end. For a 12-character name these
                    ' are positions 4-5, so 10302511.CSV gives 25.
                    strKind = sArrName(intIdx).Substring(sArrName(intIdx).Length - 8, 2)
                    .Cells(6).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                    ' The position found in objDefine.P_CsvKind selects the matching entry of
                    ' clsLanguage.P_CsvKindName, so the two arrays must stay in the same order. A
                    ' code missing from P_CsvKind gives a blank kind.
                    intIdxKind = Array.IndexOf(objDefine.P_CsvKind, strKind)
                    If intIdxKind >= 0 Then
                        .Cells(6).Value = clsLanguage.P_CsvKindName(intIdxKind)       '種別
                    Else
                        .Cells(6).Value = ""
                    End If

                    .Cells(8).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                    .Cells(8).Value = sArrBango(intIdx)      '顧客番号
                End With

                '表示内容
                Me.GridIchiran.Rows.Add(GridRow)

            Next

            ' Row 0 exists only when at least one row was added, so the scroll position and the
            ' completion message are set only then.
            If intRowCnt > 0 Then
                '先頭行を表示
                Me.GridIchiran.FirstDisplayedScrollingRowIndex = 0
                '表示完了
                Call MsgOut(Me.lblMsg, "INFO", CStr(clsLanguage.LanguageItemList(399)))    '一覧表示完了です
            End If

            '表示
            Me.GridIchiran.Visible = True
        End If

LabelClose:
        'リソース解放
        objDataAcc = Nothing
        objDefine = Nothing

    End Sub

    ''' <summary>
    ''' Lists the UNKNOWN folder tree with no database lookup. It scans 8-character date folders
    ''' newest first and keeps only files whose names are 8 characters plus .CSV. It fills the same
    ''' columns as DispKokyakuIchiran, with a blank number. If pfGetDirs fails, the grid stays empty
    ''' and no message is written.
    ''' </summary>
    Private Sub DispMitourokuIchiran()
        Dim objFileIO As clsFileIO                  'ファイル入出力クラス
        Dim objDefine As clsDefine                  '共通定数定義

        Dim GridRow As System.Windows.Forms.DataGridViewRow

        Dim strUnknownPath As String        '未登録データの保存先パス
        Dim strKind As String               '種別(11or21)

        Dim sArrSokuteibi() As String = {""}      '測定フォルダ一覧
        Dim sArrFile() As String = {""}           'ファイル一覧
        Dim sTmpArr() As String = {""}            '中間格納配列

        Dim intSokuteibiIdx As Integer      '測定フォルダ添え字
        Dim intFileIdx As Integer           '測定ファイル添え字
        Dim intIdxKind As Integer
        Dim intRowCnt As Integer
        Dim strUnknownSokuteiPath As String '測定フォルダパス

        objFileIO = New clsFileIO
        objDefine = New clsDefine

        'フォーム上を一度クリア
        Me.GridIchiran.Rows.Clear()

        ' Built from the startup folder. The same parent-level layout is used for CSV, DATA,
        ' INITDB and BACKUP elsewhere in this form.
        strUnknownPath = Application.StartupPath & "\..\UNKNOWN\"

        If objFileIO.pfGetDirs(strUnknownPath, "????????", sArrSokuteibi) = True Then

            '先頭8桁取り出し　（yyyyMMddー形式の取り出し)
            For intSokuteibiIdx = 0 To sArrSokuteibi.Length - 1
                ' Removes the UNKNOWN path prefix, which assumes each entry is a full path
                ' beginning with strUnknownPath. With a prefix of length n, characters n to n+7
                ' are the folder name.
                sArrSokuteibi(intSokuteibiIdx) = sArrSokuteibi(intSokuteibiIdx).Substring(strUnknownPath.Length, 8)
            Next

            'フォルダをソートする(降順)
            Array.Sort(sArrSokuteibi)
            ' Names in yyyyMMdd form sort as text in date order, so sorting and then reversing
            ' lists the newest folder first.
            Array.Reverse(sArrSokuteibi)

            '表示件数初期化
            intRowCnt = 0
            '全てのフォルダに保存されているCSVファイル一覧を取得
            For intSokuteibiIdx = 0 To sArrSokuteibi.Length - 1

                'フォルダ名作成（パス作成)
                strUnknownSokuteiPath = strUnknownPath & sArrSokuteibi(intSokuteibiIdx) & "\"

                'フォルダに保存されているCSVファイルの一覧を取得
                If objFileIO.pfGetFiles(strUnknownSokuteiPath, "????????.CSV", sArrFile) = True Then

                    '取得したファイル一覧をチェックして該当するファイルを残して行く
                    '（フォルダパス + 12文字(ファイル名)）
                    Dim intCount As Integer = 0

                    ' The length test keeps only entries whose file-name part is exactly 12
                    ' characters. That makes the Substring calls on the name below stay in range.
                    For intFileIdx = 0 To sArrFile.Length - 1
                        '該当するファイルか？
                        If sArrFile(intFileIdx).Length = strUnknownSokuteiPath.Length + 12 Then
                            ' sTmpArr is reused across folders and never shrunk. intCount bounds
                            ' every loop, so leftover entries from an earlier folder are ignored.
                            ReDim Preserve sTmpArr(intCount)

                            sTmpArr(intCount) = sArrFile(intFileIdx)          'パス名表記で取得
                            intCount = intCount + 1
                        End If
                    Next

                    'ファイル名のみを取り出す（パス名を除去)
                    For intFileIdx = 0 To intCount - 1
                        ' Cuts away the folder path and keeps only the 12-character file name.
                        sTmpArr(intFileIdx) = sTmpArr(intFileIdx).Substring(strUnknownSokuteiPath.Length, 12)
                    Next

                    '一覧に追加して行く
                    For intFileIdx = 0 To intCount - 1

                        GridRow = New System.Windows.Forms.DataGridViewRow
                        GridRow.CreateCells(GridIchiran)

                        With GridRow
                            ' intRowCnt runs across all folders, so the No column keeps counting
                            ' from one folder to the next.
                            intRowCnt = intRowCnt + 1
                            .Cells(0).Style.Alignment = DataGridViewContentAlignment.MiddleRight
                            .Cells(0).Value = intRowCnt           'No

                            .Cells(1).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                            .Cells(1).Value = False               'Check

                            .Cells(2).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            .Cells(2).Value = sArrSokuteibi(intSokuteibiIdx)       'フォルダ名

                            .Cells(3).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            .Cells(3).Value = sTmpArr(intFileIdx)           'ファイル名

                            .Cells(4).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                            .Cells(4).Value = clsLanguage.DirDateToDispString(sArrSokuteibi(intSokuteibiIdx))          '測定日

                            .Cells(5).Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                            ' Uses the same fixed positions as DispKokyakuIchiran: characters 0-1,
                            ' 2-3 and 6-7 of the name.
                            .Cells(5).Value = sTmpArr(intFileIdx).Substring(0, 2) & ":" & sTmpArr(intFileIdx).Substring(2, 2) & ":" & sTmpArr(intFileIdx).Substring(6, 2)                '時間

                            strKind = sTmpArr(intFileIdx).Substring(sTmpArr(intFileIdx).Length - 8, 2)
                            .Cells(6).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            intIdxKind = Array.IndexOf(objDefine.P_CsvKind, strKind)
                            If intIdxKind >= 0 Then
                                .Cells(6).Value = clsLanguage.P_CsvKindName(intIdxKind)       '種別
                            Else
                                .Cells(6).Value = ""
                            End If

                            .Cells(8).Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                            ' Files in UNKNOWN carry no number, so the hidden number column is
                            ' blank. DeleteMitouroku does not read it.
                            .Cells(8).Value = ""                      '顧客番号

                        End With

                        '表示内容
                        Me.GridIchiran.Rows.Add(GridRow)
                    Next

                End If

            Next

            ' Like the other listing, row 0 is scrolled to and completion is reported only when at
            ' least one file was listed; an empty tree shows no message.
            If intRowCnt > 0 Then
                '先頭行を表示
                Me.GridIchiran.FirstDisplayedScrollingRowIndex = 0
                '表示完了
                Call MsgOut(Me.lblMsg, "INFO", CStr(clsLanguage.LanguageItemList(400)))    '一覧表示完了です
            End If

            '表示
            Me.GridIchiran.Visible = True
        End If

        'リソース解放
        objFileIO = Nothing
        objDefine = Nothing
    End Sub

    ''' <summary>
    ''' 全て一覧選択
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnAllSelect_Click(sender As System.Object, e As System.EventArgs) Handles btnAllSelect.Click
        Dim i As Integer

        ' Ticks every listed row in the check column; nothing is removed until btnDelete runs.
        For i = 0 To GridIchiran.RowCount - 1
            GridIchiran.Item(1, i).Value = True
        Next
    End Sub

    ''' <summary>
    ''' 選択解除ボタンが押された
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnAllKaijyo_Click(sender As System.Object, e As System.EventArgs) Handles btnAllKaijyo.Click
        Dim i As Integer

        For i = 0 To GridIchiran.RowCount - 1
            GridIchiran.Item(1, i).Value = False
        Next
    End Sub

    ''' <summary>
    ''' Counts ticked rows first, so the confirmation appears only when there is something to
    ''' delete. The radio state then picks DeleteWariate or DeleteMitouroku, and a successful run
    ''' lists the rows again.
    ''' </summary>
    Private Sub btnDelete_Click(sender As System.Object, e As System.EventArgs) Handles btnDelete.Click
        Dim intGridCount As Integer
        Dim intCheckCount As Integer
        Dim intLoop As Integer

        '削除選択チェック
        Call MsgOut(Me.lblMsg, "INFO", "")              'メッセージクリア

        intGridCount = GridIchiran.RowCount
        intCheckCount = 0

        If intGridCount = 0 Then
            Call MsgOut(Me.lblMsg, "ERR", CStr(clsLanguage.LanguageItemList(617)))       '削除対象がありません
        Else
            '行数
            For intLoop = 0 To GridIchiran.RowCount - 1
                ' The cell value is compared with True through late binding. A row nobody ticked
                ' still holds the False written when it was built.
                If GridIchiran.Item(1, intLoop).Value = True Then
                    intCheckCount = intCheckCount + 1
                End If
            Next

            If intCheckCount = 0 Then
                Call MsgOut(Me.lblMsg, "ERR", CStr(clsLanguage.LanguageItemList(617)))           '削除対象がありません
            Else

                '割当済削除
                If Me.rdoKokyaku.Checked Then
                    If MessageBox.Show(CStr(clsLanguage.LanguageItemList(402) & vbCr & vbCr & clsLanguage.LanguageItemList(403)), CStr(clsLanguage.LanguageItemList(401)), MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                        Me.Cursor = Cursors.WaitCursor
                        If DeleteWariate() = True Then
                            ' True keeps the list refresh from reporting an error when every
                            ' listed row was removed.
                            Call DispIchiranCom(True)
                        End If
                    End If
                Else
                    '未登録削除
                    If MessageBox.Show(CStr(clsLanguage.LanguageItemList(405) & vbCr & vbCr & clsLanguage.LanguageItemList(406)), CStr(clsLanguage.LanguageItemList(404)), MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                        Me.Cursor = Cursors.WaitCursor
                        If DeleteMitouroku() = True Then
                            ' Reuses the list button's handler, which refreshes with bReDisp
                            ' False; the UNKNOWN listing does not use that flag.
                            Call btnDisp_Click(sender, e)
                        End If
                    End If
                End If
            End If
        End If
        ' Also resets the cursor on the cancel and no-selection paths, where no delete routine
        ' ran.
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' For each ticked row, removes the record through DeleteKeisokuKanri and then the CSV file
    ''' under the CSV folder. It reads the number, folder and file from hidden columns 8, 2 and 3.
    ''' It stops at the first failure, leaving rows handled earlier already deleted, and returns
    ''' True only when every ticked row succeeded.
    ''' </summary>
    Private Function DeleteWariate() As Boolean
        Dim objDataAcc As clsDataAccess     'データアクセス用オブジェクト
        Dim intLoop As Integer

        Dim strBasePath As String           '削除対象のベースパス
        Dim strSokuteibi As String          '顧客番号
        Dim strDir As String                'フォルダ名
        Dim strName As String               'ファイル名
        Dim sErrMsg As String = ""          'エラーメッセージ

        'データアクセス用インスタンス生成
        objDataAcc = New clsDataAccess

        Call MsgOut(Me.lblMsg, "INFO", "")              'メッセージクリア

        '戻り値初期
        DeleteWariate = False

        '削除対象を取得パスを取得
        strBasePath = Application.StartupPath & "\..\CSV\"

        Dim intCount As Integer = 0

        '選択データを削除する
        For intLoop = 0 To GridIchiran.RowCount - 1
            If GridIchiran.Item(1, intLoop).Value = True Then
                intCount = intCount + 1

                ' Column 8 holds the number that DispKokyakuIchiran stored for this row;
                ' DeleteKeisokuKanri takes it as its first argument.
                strSokuteibi = CStr(GridIchiran.Item(8, intLoop).Value)
                strDir = CStr(GridIchiran.Item(2, intLoop).Value)
                strName = CStr(GridIchiran.Item(3, intLoop).Value)

                'データベース削除
                If objDataAcc.DeleteKeisokuKanri(strSokuteibi, strDir, strName, frmMain.sArrSokutei) = False Then
                    sErrMsg = CStr(clsLanguage.LanguageItemList(407) & strSokuteibi & "," & strDir & "," & strName)     '測定管理データの削除に失敗しました
                    Call MsgOut(Me.lblMsg, "ERR", sErrMsg)
                    GoTo LabelClose
                End If

                'CSV削除
                If DeleteCsvFileData(strBasePath, strDir, strName, sErrMsg) = False Then
                    Call MsgOut(Me.lblMsg, "ERR", CStr(clsLanguage.LanguageItemList(408) & strBasePath & "\" & strDir & "\" & strName))        '測定CSVの削除に失敗しました
                    GoTo LabelClose
                End If
            End If
        Next

        ' Counting again guards against reporting success when nothing was ticked, even though
        ' btnDelete already checks for that.
        If intCount = 0 Then
            Call MsgOut(Me.lblMsg, "ERR", CStr(clsLanguage.LanguageItemList(409)))                   'カウントゼロ
            GoTo LabelClose
        Else
            DeleteWariate = True

            Call MsgOut(Me.lblMsg, "INFO", CStr(clsLanguage.LanguageItemList(410)))    '割当済データの削除が完了しました。
        End If

LabelClose:
        'リソース解放
        objDataAcc = Nothing

        Me.Cursor = Cursors.Default

    End Function


    ''' <summary>
    ''' For each ticked row, deletes the file from UNKNOWN and then the file with the same folder
    ''' and name under CSV, stopping at the first failure. DeleteCsvFileData returns False for a
    ''' missing file, so each listed UNKNOWN file is expected to have a match under CSV. It returns
    ''' True only after every ticked row passed both steps.
    ''' </summary>
    Private Function DeleteMitouroku() As Boolean

        Dim intLoop As Integer
        Dim strBasePath As String           'CSVフォルダパス
        Dim strSokuteibi As String          'UNKNOWNフォルダパス
        Dim strDir As String                '測定日フォルダ名
        Dim strName As String               'ファイル名
        Dim sErrMsg As String = ""          'エラーメッセージ

        Call MsgOut(Me.lblMsg, "INFO", "")              'メッセージクリア

        Me.Cursor = Cursors.WaitCursor

        '削除対象を取得パスを取得
        strBasePath = Application.StartupPath & "\..\CSV\"
        ' Has no trailing separator, because DeleteCsvFileData adds the backslashes between path,
        ' folder and file itself.
        strSokuteibi = Application.StartupPath & "\..\UNKNOWN"

        '戻り値初期
        DeleteMitouroku = False

        Dim intCount As Integer = 0

        '選択データの数を取得
        For intLoop = 0 To GridIchiran.RowCount - 1
            If GridIchiran.Item(1, intLoop).Value = True Then
                intCount = intCount + 1
                strDir = CStr(GridIchiran.Item(2, intLoop).Value)
                strName = CStr(GridIchiran.Item(3, intLoop).Value)
            End If
        Next

        '選択されていない
        If intCount = 0 Then
            Call MsgOut(Me.lblMsg, "ERR", CStr(clsLanguage.LanguageItemList(411)))    '削除対象が選ばれていません
        Else

            '選択データを削除する
            For intLoop = 0 To GridIchiran.RowCount - 1
                If GridIchiran.Item(1, intLoop).Value = True Then

                    strDir = CStr(GridIchiran.Item(2, intLoop).Value)
                    strName = CStr(GridIchiran.Item(3, intLoop).Value)

                    'UNKNOWN削除
                    strSokuteibi = Application.StartupPath & "\..\UNKNOWN"
                    ' The UNKNOWN file is removed first. If the CSV step then fails, the UNKNOWN
                    ' file is already gone and will not be listed again.
                    If DeleteCsvFileData(strSokuteibi, strDir, strName, sErrMsg) = False Then
                        Call MsgOut(Me.lblMsg, "ERR", CStr(clsLanguage.LanguageItemList(412) & strSokuteibi & "\" & strDir & "\" & strName))    'UNKNOWN削除に失敗しました。
                        GoTo LabelClose
                    End If

                    'CSV削除
                    If DeleteCsvFileData(strBasePath, strDir, strName, sErrMsg) = False Then
                        Call MsgOut(Me.lblMsg, "ERR", CStr(clsLanguage.LanguageItemList(413) & strBasePath & "\" & strDir & "\" & strName))
                        GoTo LabelClose
                    End If

                End If
            Next

            ' Set only after the loop finishes without jumping to LabelClose.
            DeleteMitouroku = True

            Call MsgOut(Me.lblMsg, "INFO", CStr(clsLanguage.LanguageItemList(414)))    '未登録データの削除が完了しました。

        End If

LabelClose:

        Me.Cursor = Cursors.Default

    End Function

    ''' <summary>
    ''' Deletes sUnknownPath\sDir\sName. If that leaves the folder with no files matching the CSV
    ''' pattern, the folder is removed as well. Returns True only when the file existed, was deleted
    ''' and the follow-up listing succeeded. A missing file returns False with sErrMsg unchanged,
    ''' and the callers build their own message from the path.
    ''' </summary>
    Private Function DeleteCsvFileData(ByVal sUnknownPath As String, ByVal sDir As String, ByVal sName As String, ByRef sErrMsg As String) As Boolean
        Dim objFileAccess As clsFileIO      'ファイルアクセス用クラス
        Dim sFilePath As String
        Dim arrFiles As String()
        ' Starts as an empty array, so Length can be read even if pfGetFiles leaves it as it was.
        ReDim arrFiles(-1)

        DeleteCsvFileData = False

        'インスタンス生成
        objFileAccess = New clsFileIO

        'CSV削除
        sFilePath = sUnknownPath & "\" & sDir & "\" & sName
        If objFileAccess.pfCheckFile(sFilePath) = True Then
            If objFileAccess.pfDeleteFile(sFilePath) = True Then

                'フォルダ内にファイルがなくなったフォルダも削除する
                'フォルダ内にCSVファイルがあるか
                If objFileAccess.pfGetFiles(sUnknownPath & "\" & sDir, "????????.CSV", arrFiles) = True Then
                    ' Only files matching the 12-character CSV pattern count here. Other files in
                    ' the folder do not stop it from being passed to pfDeleteDir.
                    If arrFiles.Length < 1 Then
                        'フォルダ削除
                        If objFileAccess.pfDeleteDir(sUnknownPath & "\" & sDir) = False Then
                            sErrMsg = CStr(clsLanguage.LanguageItemList(415) & sUnknownPath & "\" & sDir)        'フォルダの削除に失敗しました
                            GoTo LabelClose
                        End If
                    End If
                Else
                    sErrMsg = CStr(clsLanguage.LanguageItemList(416) & sUnknownPath & "\" & sDir)
                    GoTo LabelClose
                End If

                ' Reached only after the file was deleted and the folder was either kept or
                ' removed without error.
                DeleteCsvFileData = True
            Else
                sErrMsg = CStr(clsLanguage.LanguageItemList(417) & sFilePath)    'CSVファイルの削除が出来ません
            End If
        End If

LabelClose:

    End Function

    ''' <summary>
    ''' Shared by the close buttons on all three tabs.
    ''' </summary>
    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click, btnBackupClose.Click, btnRestoreClose.Click
        Close()
        MyBase.Dispose()
    End Sub

    Private Sub btnBackupShow_Click(sender As System.Object, e As System.EventArgs) Handles btnBackupShow.Click
        Dim objDialog As clsDialog
        Dim sOriginalDir As String = ""             'オリジナルフォルダー名
        Dim sNewDir As String = ""                  '選択されたフォルダー名

        objDialog = New clsDialog

        ' Starts the folder browser at the current location when one is set. A cancelled browser
        ' leaves lblBackupDir unchanged.
        If Me.lblBackupDir.Text.Trim <> "" Then
            sOriginalDir = Me.lblBackupDir.Text
        End If

        If objDialog.dlgFolderBrowser(CStr(clsLanguage.LanguageItemList(418)), sOriginalDir, sNewDir, True) = True Then
            Me.lblBackupDir.Text = sNewDir
        End If

    End Sub


    ''' <summary>
    ''' Copies CSV, UNKNOWN and DATA from the parent of the startup folder into
    ''' lblBackupDir\txtBackupFile, in that order. It stops at the first failed copy and leaves any
    ''' folders already copied in place. The start button is disabled during the run and turned back
    ''' on at LabelClose on every path.
    ''' </summary>
    Private Sub btnBackupStart_Click(sender As System.Object, e As System.EventArgs) Handles btnBackupStart.Click
        Dim objFileIO As clsFileIO                  'ファイル入出力クラス
        Dim strBackupPath As String = ""
        Dim strBackupName As String = ""
        Dim strFullPath As String

        objFileIO = New clsFileIO

        'メッセージクリア
        Call MsgOut(Me.lblBackupMsg, "INFO", "")

        ' Disabled so the button cannot be used again until this run reaches LabelClose.
        Me.btnBackupStart.Enabled = False
        Me.Cursor = Cursors.WaitCursor

        strBackupPath = Me.lblBackupDir.Text.Trim
        If strBackupPath.Trim <> "" Then
            strBackupName = strBackupPath & "\" & Me.txtBackupFile.Text

            'バックアップフォルダが存在したらエラー
            If Me.txtBackupFile.Text.Trim <> "" AndAlso objFileIO.pfCheckDir(strBackupName) = True Then
                Call MsgOut(Me.lblBackupMsg, "ERR", CStr(clsLanguage.LanguageItemList(419)))  '同一のバックアップファイルが存在します
                GoTo LabelClose
            End If

            If Me.txtBackupFile.Text.Trim = "" Then
                Call MsgOut(Me.lblBackupMsg, "ERR", CStr(clsLanguage.LanguageItemList(420)))  'バックアップファイル名をセットしてください
                GoTo LabelClose
            End If

            strFullPath = Application.StartupPath & "\..\"

            Dim sBackupCSV As String
            Dim sBackupUNKNOWN As String
            Dim sBackupDATA As String

            sBackupCSV = strFullPath & "CSV\"

            ' Each target is built under the chosen location and name. The CSV and DATA paths end
            ' in a backslash and UNKNOWN does not, matching each source path.
            If objFileIO.pfCopyDir(sBackupCSV, strBackupPath & "\" & Me.txtBackupFile.Text & "\CSV\") = False Then
                Call MsgOut(Me.lblBackupMsg, "ERR", CStr(clsLanguage.LanguageItemList(421)))   'CSVフォルダのコピーに失敗しました
                GoTo LabelClose
            End If

            sBackupUNKNOWN = strFullPath & "UNKNOWN"
            If objFileIO.pfCopyDir(sBackupUNKNOWN, strBackupPath & "\" & Me.txtBackupFile.Text & "\UNKNOWN") = False Then
                Call MsgOut(Me.lblBackupMsg, "ERR", CStr(clsLanguage.LanguageItemList(422)))   'UNKNOWNフォルダのコピーに失敗しました
                GoTo LabelClose
            End If

            sBackupDATA = strFullPath & "DATA\"

            If objFileIO.pfCopyDir(sBackupDATA, strBackupPath & "\" & Me.txtBackupFile.Text & "\DATA\") = False Then
                Call MsgOut(Me.lblBackupMsg, "ERR", CStr(clsLanguage.LanguageItemList(423)))   'DATAフォルダのコピーに失敗しました
                GoTo LabelClose
            End If

            Call MsgOut(Me.lblBackupMsg, "INFO", CStr(clsLanguage.LanguageItemList(425)))  'バックアップ完了
        Else
            Call MsgOut(Me.lblBackupMsg, "ERR", CStr(clsLanguage.LanguageItemList(424)))    'バックアップ所在を選択してください
        End If


LabelClose:
        'リソース開放
        objFileIO = Nothing

        Me.btnBackupStart.Enabled = True

        Me.Cursor = Cursors.Default


    End Sub


    Private Sub btnRestoreShow_Click(sender As System.Object, e As System.EventArgs) Handles btnRestoreShow.Click
        Dim objDialog As clsDialog
        Dim sNewDir As String = ""                  '選択されたフォルダー名

        objDialog = New clsDialog

        ' フォルダ名
        If objDialog.dlgFolderBrowser(CStr(clsLanguage.LanguageItemList(426)), "", sNewDir, True) = True Then
            Me.lblRestoreFile.Text = sNewDir
        End If

    End Sub

    ''' <summary>
    ''' In copy-back mode, it checks the source, asks for confirmation and recreates BACKUP. It then
    ''' moves each live folder there as BackupDefault plus _CSV, _UNKNOWN or _DATA, and copies the
    ''' source's folders into their place. In initialise mode, it deletes and recreates the three
    ''' folders empty. Both modes end by reloading through frmMain.fReadData. A failed move jumps to
    ''' LabelRecovery, which moves the saved folders back.
    ''' </summary>
    Private Sub btnRestoreStart_Click(sender As System.Object, e As System.EventArgs) Handles btnRestoreStart.Click
        Dim objFileIO As clsFileIO                  'ファイル入出力クラス
        Dim strExecPath As String
        Dim strBackupPath As String
        Dim strFullPath As String
        Dim strMsg As String = ""
        Dim brtn As Boolean
        Dim strRestorePath As String


        objFileIO = New clsFileIO

        'メッセージクリア
        Call MsgOut(Me.lblRestoreMsg, "INFO", "")

        Me.btnRestoreStart.Enabled = False
        strExecPath = ""
        strBackupPath = ""

        strFullPath = Application.StartupPath & "\..\"

        If Me.rdoRestore.Checked = True Then
            strRestorePath = Me.lblRestoreFile.Text
            ' Refuses a blank source, or one shorter than 9 characters, before any check on disk.
            If Me.lblRestoreFile.Text.Trim = "" Or Me.lblRestoreFile.Text.Length < 9 Then
                Call MsgOut(Me.lblRestoreMsg, "ERR", CStr(clsLanguage.LanguageItemList(427))) 'データ復元フォルダが不正です
                GoTo LabelClose
            End If

            If Me.chkCopyCSV.Checked = False Then
                strExecPath = strFullPath & "CSV\"
                strBackupPath = Me.lblRestoreFile.Text.Trim & "\CSV\"
                ' Each required subfolder is checked before anything is moved, so a source missing
                ' one of them leaves the live folders untouched.
                If objFileIO.pfCheckDir(strBackupPath) = False Then
                    Call MsgOut(Me.lblRestoreMsg, "ERR", CStr(clsLanguage.LanguageItemList(428)))    '復元フォルダにCSVフォルダがありません
                    GoTo LabelClose
                End If

                strExecPath = strFullPath & "UNKNOWN"
                strBackupPath = Me.lblRestoreFile.Text.Trim & "\UNKNOWN"
                If objFileIO.pfCheckDir(strBackupPath) = False Then
                    Call MsgOut(Me.lblRestoreMsg, "ERR", CStr(clsLanguage.LanguageItemList(429)))    '復元フォルダにUNKNOWNフォルダがありません
                    GoTo LabelClose
                End If

                strExecPath = strFullPath & "DATA\"
                strBackupPath = Me.lblRestoreFile.Text.Trim & "\DATA\"

                If objFileIO.pfCheckDir(strBackupPath) = False Then
                    Call MsgOut(Me.lblRestoreMsg, "ERR", CStr(clsLanguage.LanguageItemList(430)))    '復元フォルダにDATAフォルダがありません
                    GoTo LabelClose
                End If
            End If

        Else
            strRestorePath = strFullPath & "INITDB\TRACE_PC_INIT.bak"
        End If


        ' Nothing on disk changes until the user confirms; answering No goes straight to
        ' LabelClose.
        If MessageBox.Show(CStr(clsLanguage.LanguageItemList(432) & vbCr & vbCr & clsLanguage.LanguageItemList(433)), CStr(clsLanguage.LanguageItemList(431)), MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then

            Me.Cursor = Cursors.WaitCursor

            '直接復元する場合はバックアップをとる
            If Me.rdoRestore.Checked = True Then

                Dim strBackupDir As String

                ' Deleted and recreated on each copy-back restore, so only the folders moved aside
                ' by the latest restore are kept.
                strBackupDir = strFullPath & "BACKUP"

                'バックアップフォルダ削除
                If objFileIO.pfCheckDir(strBackupDir) = True Then
                    If objFileIO.pfDeleteDir(strBackupDir) = False Then
                        Call MsgOut(Me.lblRestoreMsg, "ERR", CStr(clsLanguage.LanguageItemList(434)))    'バックアップフォルダの削除に失敗しました
                        GoTo LabelClose
                    End If
                End If

                'バックアップフォルダ作成
                If objFileIO.pfMakeDir(strBackupDir) = False Then
                    Call MsgOut(Me.lblRestoreMsg, "ERR", CStr(clsLanguage.LanguageItemList(435)))    'バックアップフォルダの作成に失敗しました
                    GoTo LabelClose
                End If

                'CSVフォルダ作成
                strExecPath = strFullPath & "CSV\"
                ' Each live folder is created first if it is missing, so the move that follows
                ' always has a source.
                If objFileIO.pfCheckDir(strExecPath) = False Then
                    If objFileIO.pfMakeDir(strExecPath) = False Then
                        Call MsgOut(Me.lblRestoreMsg, "ERR", CStr(clsLanguage.LanguageItemList(436)))    'CSVフォルダの作成に失敗しました
                        GoTo LabelClose
                    End If
                End If


                'CSVバックアップ
                If objFileIO.pfMoveDir(strFullPath & "CSV\", strFullPath & "BACKUP\" & BackupDefault & "_CSV\") = False Then
                    Call MsgOut(Me.lblRestoreMsg, "ERR", CStr(clsLanguage.LanguageItemList(437)))    'CSVフォルダのバックアップに失敗しました
                    GoTo LabelRecovery
                End If

                'UNKNOWNフォルダ作成
                strExecPath = strFullPath & "UNKNOWN"
                If objFileIO.pfCheckDir(strExecPath) = False Then
                    If objFileIO.pfMakeDir(strExecPath) = False Then
                        Call MsgOut(Me.lblRestoreMsg, "ERR", CStr(clsLanguage.LanguageItemList(438)))    'UNKNOWNフォルダの作成に失敗しました
                        GoTo LabelClose
                    End If
                End If

                'UNKNOWNバックアップ
                If objFileIO.pfMoveDir(strFullPath & "UNKNOWN", strFullPath & "BACKUP\" & BackupDefault & "_UNKNOWN") = False Then
                    Call MsgOut(Me.lblRestoreMsg, "ERR", CStr(clsLanguage.LanguageItemList(439)))    'UNKNOWNフォルダのバックアップに失敗しました
                    GoTo LabelRecovery
                End If

                'DATAフォルダ作成
                strExecPath = strFullPath & "DATA\"
                If objFileIO.pfCheckDir(strExecPath) = False Then
                    If objFileIO.pfMakeDir(strExecPath) = False Then
                        Call MsgOut(Me.lblRestoreMsg, "ERR", CStr(clsLanguage.LanguageItemList(440)))    'DATAフォルダの作成に失敗しました
                        GoTo LabelClose
                    End If
                End If

                'DATAバックアップ
                If objFileIO.pfMoveDir(strFullPath & "DATA\", strFullPath & "BACKUP\" & BackupDefault & "_DATA\") = False Then
                    Call MsgOut(Me.lblRestoreMsg, "ERR", CStr(clsLanguage.LanguageItemList(441)))    'DATAフォルダのバックアップに失敗しました
                    GoTo LabelRecovery
                End If
            End If

            '復元
            If Me.rdoRestore.Checked = True Then

                ' Copies each folder from the chosen source into its now empty live location.
                ' After a copy failure, the earlier data remains under BACKUP with the
                ' BackupDefault names.
                strExecPath = strFullPath & "CSV\"
                strBackupPath = Me.lblRestoreFile.Text.Trim & "\CSV\"
                If objFileIO.pfCopyDir(strBackupPath, strExecPath) = False Then
                    Call MsgOut(Me.lblRestoreMsg, "ERR", CStr(clsLanguage.LanguageItemList(442)))   'CSVフォルダのコピーに失敗しました
                    GoTo LabelClose
                End If

                strExecPath = strFullPath & "UNKNOWN"
                strBackupPath = Me.lblRestoreFile.Text.Trim & "\UNKNOWN"
                If objFileIO.pfCopyDir(strBackupPath, strExecPath) = False Then
                    Call MsgOut(Me.lblRestoreMsg, "ERR", CStr(clsLanguage.LanguageItemList(443)))   'UNKNOWNフォルダのコピーに失敗しました
                    GoTo LabelClose
                End If

                strExecPath = strFullPath & "DATA\"
                strBackupPath = Me.lblRestoreFile.Text.Trim & "\DATA\"
                If objFileIO.pfCopyDir(strBackupPath, strExecPath) = False Then
                    Call MsgOut(Me.lblRestoreMsg, "ERR", CStr(clsLanguage.LanguageItemList(444)))   'DATAフォルダのコピーに失敗しました
                    GoTo LabelClose
                End If

            Else
                'CSVフォルダ削除
                If objFileIO.pfDeleteDir(strFullPath & "CSV\") = False Then
                    Call MsgOut(Me.lblRestoreMsg, "ERR", CStr(clsLanguage.LanguageItemList(445)))   'CSVフォルダの削除に失敗しました
                    GoTo LabelClose
                End If

                'CSVフォルダ作成
                If objFileIO.pfMakeDir(strFullPath & "CSV\") = False Then
                    Call MsgOut(Me.lblRestoreMsg, "ERR", CStr(clsLanguage.LanguageItemList(446)))   'CSVフォルダの作成に失敗しました
                    GoTo LabelClose
                End If

                'UNKNWONフォルダ削除
                If objFileIO.pfDeleteDir(strFullPath & "UNKNOWN") = False Then
                    Call MsgOut(Me.lblRestoreMsg, "ERR", CStr(clsLanguage.LanguageItemList(447)))   'UNKNOWNフォルダの削除に失敗しました
                    GoTo LabelClose
                End If

                'UNKNOWNフォルダ作成
                If objFileIO.pfMakeDir(strFullPath & "UNKNOWN") = False Then
                    Call MsgOut(Me.lblRestoreMsg, "ERR", CStr(clsLanguage.LanguageItemList(448)))   'UNKNOWNフォルダの作成に失敗しました
                    GoTo LabelClose
                End If

                'DATAフォルダ削除
                If objFileIO.pfDeleteDir(strFullPath & "DATA\") = False Then
                    Call MsgOut(Me.lblRestoreMsg, "ERR", CStr(clsLanguage.LanguageItemList(449)))   'DATAフォルダの削除に失敗しました
                    GoTo LabelClose
                End If

                'DATAフォルダ作成
                If objFileIO.pfMakeDir(strFullPath & "DATA\") = False Then
                    Call MsgOut(Me.lblRestoreMsg, "ERR", CStr(clsLanguage.LanguageItemList(450)))   'DATAフォルダの作成に失敗しました
                    GoTo LabelClose
                End If

            End If

            '環境ファイル再読み込み
            brtn = frmMain.fReadData(strMsg)
            If brtn = False Then
                'エラー
                Call MsgOut(Me.lblRestoreMsg, "ERR", strMsg)
                GoTo LabelClose
            Else
                Call MsgOut(Me.lblRestoreMsg, "INFO", CStr(clsLanguage.LanguageItemList(451)))    'データ復元完了しました
            End If
        End If

LabelClose:

        'リソース開放
        objFileIO = Nothing

        ' Reached on every exit, including after LabelRecovery, so the start button is always
        ' turned back on.
        Me.btnRestoreStart.Enabled = True

        Me.Cursor = Cursors.Default

        ' Keeps the normal path from falling through into the recovery block below.
        Exit Sub

' Moves each saved folder back to its live name, trying all three even when one fails. It reuses
' the backup failure messages for each folder and then jumps to LabelClose.
LabelRecovery:      'リカバリ処理
        'CSVフォルダ
        If objFileIO.pfMoveDir(strFullPath & "BACKUP\" & BackupDefault & "_CSV\", strFullPath & "CSV\") = False Then
            Call MsgOut(Me.lblRestoreMsg, "ERR", CStr(clsLanguage.LanguageItemList(437)))    'CSVフォルダのバックアップに失敗しました
        End If

        'UNKNOWNフォルダ
        If objFileIO.pfMoveDir(strFullPath & "BACKUP\" & BackupDefault & "_UNKNOWN", strFullPath & "UNKNOWN") = False Then
            Call MsgOut(Me.lblRestoreMsg, "ERR", CStr(clsLanguage.LanguageItemList(439)))    'UNKNOWNフォルダのバックアップに失敗しました
        End If

        'DATAフォルダ
        If objFileIO.pfMoveDir(strFullPath & "BACKUP\" & BackupDefault & "_DATA\", strFullPath & "DATA\") = False Then
            Call MsgOut(Me.lblRestoreMsg, "ERR", CStr(clsLanguage.LanguageItemList(441)))    'DATAフォルダのバックアップに失敗しました
        End If

        GoTo LabelClose

    End Sub

    ''' <summary>
    ''' Writes sMsg into the given label and colours it by mode: red for ERR, blue for INFO and
    ''' black for anything else. An empty sMsg is how each tab clears its status line.
    ''' </summary>
    Private Sub MsgOut(ByVal objMsg As System.Windows.Forms.Label, ByVal sMode As String, ByVal sMsg As String)

        ' Color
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

    ''' <summary>
    ''' Whenever the grid hides its bar, this places it flush with the grid's right inner edge, 1
    ''' pixel from the top and 2 pixels shorter than the client height, then shows it again. For a
    ''' client area 600 by 300 with a 17-pixel bar, it lands at (582, 1) with height 298.
    ''' </summary>
    Private Sub vsBarHosyu_VisibleChanged(sender As System.Object, e As System.EventArgs)

        If Not vsBarHosyu.Visible Then  '表示されていない

            Dim offset As Integer = 2

            'VScroolBar とグリッドの下部が同じくらいの高さにする
            vsBarHosyu.Location = New Point(GridIchiran.ClientRectangle.Width - vsBarHosyu.Width - 1, 1)
            vsBarHosyu.Size = New Size(vsBarHosyu.Width, GridIchiran.ClientRectangle.Height - offset)

            '常に表示
            vsBarHosyu.Show()
        End If

    End Sub

    ''' <summary>
    ''' タブの初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub TabControl1_Init()
        '固定サイズ
        TabControl1.SizeMode = TabSizeMode.Fixed
        'アイテムのサイズ
        TabControl1.ItemSize = New Size(120, 20)
        'DrawMode
        TabControl1.DrawMode = TabDrawMode.OwnerDrawFixed
    End Sub

    ''' <summary>
    ''' タブの描画
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TabControl1_DrawItem(sender As System.Object, e As System.Windows.Forms.DrawItemEventArgs) Handles TabControl1.DrawItem
        ' DrawMode is OwnerDrawFixed, so this handler paints both the background and the caption
        ' of each tab.
        Dim strTabText As String = CType(sender, TabControl).TabPages(e.Index).Text
        Dim objTextBrush As Brush
        Dim objTabBack As Brush

        '選択中のTabかを調べ、
        '選択中のTabなら、それらしい色を調べる
        If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then

            '選択中のテキストの色
            objTextBrush = Brushes.White
            '選択されているときのTabの背景色
            objTabBack = Brushes.SteelBlue
        Else

            '通常時のテキストの色
            objTextBrush = SystemBrushes.ControlText
            '通常時のTabの背景色
            objTabBack = SystemBrushes.Control
        End If

        '中央に描画されるようにフォーマット
        Dim objFormat As New StringFormat()
        ' Centres the caption both ways inside the fixed 120 by 20 tab size set in
        ' TabControl1_Init.
        objFormat.Alignment = StringAlignment.Center
        objFormat.LineAlignment = StringAlignment.Center

        'Tabの背景を描画
        e.Graphics.FillRectangle(objTabBack, e.Bounds)
        '文字の描画
        e.Graphics.DrawString(strTabText, e.Font, objTextBrush, CType(e.Bounds, System.Drawing.RectangleF), objFormat)

    End Sub

End Class
