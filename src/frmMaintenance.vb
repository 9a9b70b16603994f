''' <summary>
''' Maintains customer records on one tab and panel makers and panel models on the other, through
''' clsDataAccess calls that work on lists held by frmMain. Each tab keeps a mode field that its
''' mode buttons set and its save button reads to pick insert, update, delete or maker change; a
''' save that completes sets the mode back to Update. Every maker list box and combo is filled
''' through sArrMakerName, which is cleared and reloaded for each fill, so turning a selected index
''' into a maker relies on that list matching the control's items. Customer details go from screen
''' to record through SetGamenToTable and CheckKokyakuData, and back through SetTableToGamen.
''' </summary>
Public Class frmMaintenance
    ''' <summary>
    ''' Modes shared by both tabs. The customer tab uses Insert, Update and Delete. The panel tab
    ''' uses Insert, Update, Update_Kata and Delete_Kata, and btnSaveKatasiki_Click treats Insert
    ''' and Update alike.
    ''' </summary>
    Private Enum MaintenanceMode
        Insert = 0
        Update = 1
        Delete = 2
        Update_Kata = 3
        Delete_Kata = 4
    End Enum

    ''' <summary>
    ''' Customer-tab mode, read only by btnSave_Click. It starts at Update, and btnSave_Click
    ''' returns it to Update after any save that reaches its end.
    ''' </summary>
    Private mMaintenanceMode_Kokyaku As MaintenanceMode  '0:追加　1:更新　2:削除 3:パネル型式更新 4:パネル型式削除
    ''' <summary>
    ''' Panel-tab mode, read only by btnSaveKatasiki_Click and reset to Update at the end of a save
    ''' that completes.
    ''' </summary>
    Private mMaintenanceMode_Panel As MaintenanceMode    '0:追加　1:更新　2:削除 3:パネル型式更新 4:パネル型式削除
    Private sArrKokyaku As New ArrayList
    ''' <summary>
    ''' Models of the maker chosen in cmbPanelMakerName, in the same order as the items of
    ''' cmbPanelKatasiki, so a combo index is also an index here.
    ''' </summary>
    Private sArrPanel As New ArrayList
    ' The customer tab's models, kept apart from the panel tab's list in sArrPanel.
    Private sArrPanelKok As New ArrayList
    ''' <summary>
    ''' Maker list behind every maker combo and list box on the form. Callers clear it before each
    ''' refill, and any code that turns a control's selected index into a maker code relies on this
    ''' list being in the same order as that control's items.
    ''' </summary>
    Private sArrMakerName As New clsPanelMakerList
    ''' <summary>
    ''' Default coefficients go into the model tab's four boxes for a new model, when the model
    ''' lookup for a maker fails, and for any box left blank at save.
    ''' </summary>
    Private Const cTanrakuInit As String = "0.004"
    Private Const cKaihouInit As String = "-0.1"
    Private Const cTyokuretuInit As String = "0.5"
    Private Const cKyokusenInit As String = "0.00125"
    ''' <summary>
    ''' STC characteristic table, read once during form load by fReadSTCData and searched by number
    ''' in btnReadTokusei_Click.
    ''' </summary>
    Private sArrStcData As New clsSTCDataList

    ''' <summary>
    ''' Sets every caption from LanguageItemList and applies language-dependent input limits. It
    ''' puts both tabs in Update mode, locks the display-only fields and fills the panel tab's two
    ''' maker combos before reading the STC table. Japanese screens get a 7-character postal code, a
    ''' 50-character address, 11-digit phones and 10-character dates. Other languages allow 9, 100,
    ''' 10 and 11.
    ''' </summary>
    Private Sub frmMaintenance_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'タブ関係初期化(流れの都合上先に呼ぶ)
        Call TabMaintenance_Init()

        ' 画面共通言語設定
        Me.Text = LanguageItemList(122)
        TabMaintenance.TabPages(0).Text = LanguageItemList(123)
        TabMaintenance.TabPages(1).Text = LanguageItemList(124)
        ' 顧客情報タブ
        Label1.Text = LanguageItemList(125)
        GroupBox1.Text = LanguageItemList(126)
        ' 画面項目見出し
        Label2.Text = LanguageItemList(127)   '顧客番号
        Label3.Text = LanguageItemList(128)   '顧客名称
        Label4.Text = LanguageItemList(129)   'ふりがな
        Label15.Text = LanguageItemList(130)  '登録日
        Label5.Text = LanguageItemList(131)   '設置場所
        Label12.Text = LanguageItemList(132)  '設置日
        Label6.Text = LanguageItemList(133)   '郵便番号
        Label7.Text = LanguageItemList(134)   '住所
        Label8.Text = LanguageItemList(135)   '電話番号１
        Label9.Text = LanguageItemList(136)   '電話番号２
        Label10.Text = LanguageItemList(137)  'メールアドレス
        Label13.Text = LanguageItemList(138)  'パネルメーカー
        Label14.Text = LanguageItemList(139)  'パネル型式
        Label30.Text = LanguageItemList(140)  '短絡電流温度係数[A/℃]
        Label29.Text = LanguageItemList(141)  '開放電圧温度係数[V/℃]
        Label28.Text = LanguageItemList(142)  '直列抵抗値[Ω]
        Label27.Text = LanguageItemList(143)  '曲線因子[Ω/℃]
        Label11.Text = LanguageItemList(144)  'パワコンメーカー
        ' ボタン
        btnSinki.Text = LanguageItemList(145)   '新規登録
        btnDelete.Text = LanguageItemList(146)   '削除
        btnCancel.Text = LanguageItemList(147)   'キャンセル
        btnSave.Text = LanguageItemList(148)   '保存
        btnClose.Text = LanguageItemList(149)   '閉じる
        btnPanelClose.Text = LanguageItemList(149)   '閉じる
        ' パネル情報タブ
        ' パネルメーカータブ
        GroupBox2.Text = LanguageItemList(150)      'パネルメーカー名称　登録・変更
        Label16.Text = LanguageItemList(151)        'パネルメーカーコード
        Label17.Text = LanguageItemList(152)        'パネルメーカー名称
        Label24.Text = LanguageItemList(153)        'パネルメーカー登録一覧
        btnKokyaku.Text = LanguageItemList(154)     '参照
        btnPanelIchiran.Text = LanguageItemList(154)        '参照
        btnSinkiMaker.Text = LanguageItemList(155)  '新規登録
        btnSaveMaker.Text = LanguageItemList(156)   '保存
        'パネル型式タブ
        GroupBox3.Text = LanguageItemList(157)
        Label18.Text = LanguageItemList(158)        'パネルメーカー名称
        Label25.Text = LanguageItemList(159)
        Label19.Text = LanguageItemList(160)        'パネル型式
        Label26.Text = LanguageItemList(161)
        GroupBox4.Text = LanguageItemList(162)      'パネル型式詳細情報
        Label20.Text = LanguageItemList(163)        '短絡電流温度係数[A/℃]
        Label21.Text = LanguageItemList(164)        '開放電圧温度係数[V/℃]
        Label22.Text = LanguageItemList(165)        '直列抵抗値[Ω]
        Label23.Text = LanguageItemList(166)        '曲線因子[Ω/℃]
        Label47.Text = LanguageItemList(167)        'ストリングの直列枚数を考慮
        btnSinkiKatasiki.Text = LanguageItemList(168)   '新規登録
        btnMakerHenkou.Text = LanguageItemList(169)     'パネル型式メーカー変更
        btnKatasikiSakujyo.Text = LanguageItemList(170) 'パネル型式削除
        btnSaveKatasiki.Text = LanguageItemList(171)    '保存
        'メッセージ
        Label33.Text = LanguageItemList(485)        '★：入力必須項目
        Label40.Text = LanguageItemList(486)        '▼：「－」　は不要
        Label42.Text = LanguageItemList(487)        '★：入力必須項目
        Label41.Text = LanguageItemList(488)        '◆：選択必須項目
        Label49.Text = LanguageItemList(493)        '●特性値番号入力
        btnReadTokusei.Text = LanguageItemList(494) '特性値読込
        Label48.Text = LanguageItemList(495)       '※ストリングの並列枚数を考慮
        ' ウィンドウサイズ固定
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle

        '----------------------------
        '顧客情報タブ項目初期化
        '----------------------------
        ' 顧客情報　登録
        If LanguageType.Equals(LanguageKind.Japanese) = False Then
            Label31.Visible = False
            Label4.Visible = False
            txtNameKana.Visible = False
        End If
        txtKokyakuCode.MaxLength = 4  '顧客コード
        txtKokyakuName.MaxLength = 30  '氏名
        txtNameKana.MaxLength = 20  'ふりがな
        txtSettibasyo.MaxLength = 30  '設置場所
        txtMail.MaxLength = 30  'メール
        cmbMaker.MaxLength = 4  'パネルメーカー
        cmbKatasiki.MaxLength = 20  'パネル型式
        txtPawakon.MaxLength = 30  'パワコン

        If LanguageType.Equals(LanguageKind.Japanese) Then
            txtYuubinbangou.MaxLength = 7  '郵便番号
            txtJyuusyo.MaxLength = 50  '住所
            txtTel1.MaxLength = 11  '電話1
            txtTel2.MaxLength = 11  '電話2
            txtTourokubi.MaxLength = 10  '登録日
            txtSettibi.MaxLength = 10  '設置日
        Else
            txtYuubinbangou.MaxLength = 9  '郵便番号
            txtJyuusyo.MaxLength = 100  '住所
            txtTel1.MaxLength = 10  '電話1
            txtTel2.MaxLength = 10  '電話2
            txtTourokubi.MaxLength = 11  '登録日
            txtSettibi.MaxLength = 11  '設置日
        End If
        ' Starting in Update means a save made without pressing the new-entry button writes back
        ' to the customer currently shown.
        mMaintenanceMode_Kokyaku = MaintenanceMode.Update      '初期は変更可能;
        lblModeKok.Text = LanguageItemList(173)     '変更
        ' These boxes are read-only. The searched number and name come from the customer dialog,
        ' and the code and registration date come from btnSinki_Click or a loaded record. The four
        ' coefficients come from the chosen panel model.
        txtKNo.Enabled = False
        txtKNo.BackColor = Color.White
        txtName.Enabled = False
        txtName.BackColor = Color.White
        txtKokyakuCode.Enabled = False
        txtKokyakuCode.BackColor = Color.White
        txtTourokubi.Enabled = False
        txtTourokubi.BackColor = Color.White
        txtTanrakuKok.Enabled = False
        txtTanrakuKok.BackColor = Color.White
        txtKaihouKok.Enabled = False
        txtKaihouKok.BackColor = Color.White
        txtTyokuretuKok.Enabled = False
        txtTyokuretuKok.BackColor = Color.White
        txtKyokusenKok.Enabled = False
        txtKyokusenKok.BackColor = Color.White

        '----------------------------
        'パネル情報タブ項目初期化
        '----------------------------
        mMaintenanceMode_Panel = MaintenanceMode.Update '初期は変更モード;
        lblModePanel.Text = LanguageItemList(176)       '変更
        ' パネルメーカー
        txtPanelMakerName.MaxLength = 50 'パネルメーカー名称
        txtPanelKatasikiCode.MaxLength = 20 '型式
        txtTanraku.MaxLength = 10 '短絡電流温度係数[A/℃]
        txtKaihou.MaxLength = 10 '開放電圧温度係数[V/℃]
        txtTyokuretu.MaxLength = 10 '直列抵抗値[Ω]
        txtKyokusen.MaxLength = 10 '曲線因子[Ω/℃]

        txtPanelMakerCode.Text = ""
        txtPanelMakerName.Text = ""
        txtPanelMakerCode.Enabled = False
        txtPanelMakerCode.BackColor = Color.White

        ' パネル型式
        txtPanelKatasikiCode.Text = ""
        txtPanelKatasikiCode.Enabled = False
        cmbMakerNameHenkou.Enabled = False
        ' Each fill is preceded by a Clear so it starts from an empty list; after these lines the
        ' list matches cmbMakerNameHenkou.
        sArrMakerName.Clear()
        SetPanelMakerCombo(cmbPanelMakerName)
        sArrMakerName.Clear()
        SetPanelMakerCombo(cmbMakerNameHenkou)
        Dim sErrMsg As String = ""
        ' A failed read only shows the message, and the form still opens.
        If fReadSTCData(sErrMsg) = False Then
            MsgOut(lblMsgPnl, "ERR", sErrMsg)
        End If

        'データインポート関連メッセージ追加 
        lblAtoBCmt1.Text = LanguageItemList(527)
        lblAtoBCmt2.Text = LanguageItemList(528)
        btnAtoB.Text = LanguageItemList(529)
    End Sub

    ''' <summary>
    ''' Runs on every activation, not just the first, so the fixed size is reapplied each time the
    ''' form becomes active.
    ''' </summary>
    Private Sub frmMaintenance_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        'フォームの大きさを設定
        Me.Height = 731
        Me.Width = 1024
    End Sub

    ''' <summary>
    ''' Lets the user pick a customer in the dialog for the current language and loads that
    ''' customer's record into the customer tab. For a language other than Japanese or English_US no
    ''' dialog is shown and the result stays Cancel, so nothing changes.
    ''' </summary>
    Private Sub btnKokyaku_Click(sender As Object, e As EventArgs) Handles btnKokyaku.Click
        Dim WkDBAccess As New clsDataAccess
        ' SELECT結果格納
        Dim tblKokyaku As clsDefine.KOKYAKU = New clsDefine.KOKYAKU
        Dim sKokyakuDialog_J As New dlgKokyaku
        Dim sKokyakuDialog_E As New dlgKokyakuEN
        Dim sDialogResult As System.Windows.Forms.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Dim sKokyakuName As String = String.Empty
        Dim sKokyakuCode As String = String.Empty
        Select Case LanguageType
            Case LanguageKind.Japanese
                '顧客選択「表示位置指定」　2017.04.14
                sKokyakuDialog_J.pbTop = Me.Top + 150
                sKokyakuDialog_J.pbLeft = Me.Left + 25
                sKokyakuDialog_J.ShowDialog()
                sDialogResult = sKokyakuDialog_J.DialogResult
                sKokyakuName = sKokyakuDialog_J.sKokyakuName
                sKokyakuCode = sKokyakuDialog_J.sKokyakuCode
            Case LanguageKind.English_US
                '顧客選択「表示位置指定」　2017.04.14
                sKokyakuDialog_E.pbTop = Me.Top + 150
                sKokyakuDialog_E.pbLeft = Me.Left + 25
                sKokyakuDialog_E.ShowDialog()
                sDialogResult = sKokyakuDialog_E.DialogResult
                sKokyakuName = sKokyakuDialog_E.sKokyakuName
                sKokyakuCode = sKokyakuDialog_E.sKokyakuCode
        End Select
        If sDialogResult = System.Windows.Forms.DialogResult.OK Then

            '顧客情報クリア
            Call ClearKokyakuTable(tblKokyaku)

            ' With a blank name nothing is loaded, but ClearKokyakuTable has already emptied the
            ' model list and coefficient boxes.
            If sKokyakuName.Trim <> String.Empty Then
                ' 顧客名称
                txtName.Text = sKokyakuName
                ' 顧客番号
                txtKNo.Text = sKokyakuCode
                tblKokyaku.sKokyakuNo = txtKNo.Text
                ' GetKokyakuInfo looks up the number set just above in frmMain's customer list and
                ' fills the rest of tblKokyaku. On failure the boxes keep what ClearKokyakuTable
                ' left, and only an error shows.
                If WkDBAccess.GetKokyakuInfo(tblKokyaku, frmMain.sArrKokyaku) = True Then
                    ' パネルメーカー名称クリア
                    sArrMakerName.Clear()
                    SetPanelMakerCombo(cmbMaker)
                    ' 顧客情報を画面にセット
                    SetTableToGamen(tblKokyaku)
                    ' A loaded customer is always edited in Update mode, even if New or Delete was
                    ' pressed before the search.
                    mMaintenanceMode_Kokyaku = MaintenanceMode.Update
                    Me.lblModeKok.Text = LanguageItemList(173)      '変更
                Else
                    MsgOut(lblMsgKok, "ERR", LanguageItemList(179))
                End If
            End If
        End If

        sKokyakuDialog_J = Nothing
        sKokyakuDialog_E = Nothing

    End Sub

    ''' <summary>
    ''' Prepares the customer tab for a new record: it switches to Insert, blanks every field and
    ''' proposes the next customer code and today's date. The code is the stored maximum plus one,
    ''' so a gap below the maximum is not offered; for a maximum of "0041" the box shows "0042".
    ''' </summary>
    Private Sub btnSinki_Click(sender As Object, e As EventArgs) Handles btnSinki.Click
        Dim WkDBAccess As New clsDataAccess
        Dim tblKokyaku As clsDefine.KOKYAKU = New clsDefine.KOKYAKU    ' SELECT結果格納
        Dim sMaxCode As String = "0000"
        mMaintenanceMode_Kokyaku = MaintenanceMode.Insert
        Me.lblModeKok.Text = LanguageItemList(172)      '新規登録
        ' 顧客情報クリア
        Call ClearKokyakuTable(tblKokyaku)
        ' 顧客情報を画面にセット
        Call SetTableToGamen(tblKokyaku)
        ' パネルメーカー名称セット
        sArrMakerName.Clear()
        SetPanelMakerCombo(cmbMaker)
        ' 最大顧客コード（コード＋１）を取得することにより、空きコードのある場合は最後のコードが表示
        If WkDBAccess.GetKokyakuMaxCode(sMaxCode, frmMain.sArrKokyaku) = True Then
            ' The "000#" format pads to four digits, so 7 becomes "0007" and 123 becomes "0123".
            ' On failure the code and date stay blank from the clear above.
            txtKokyakuCode.Text = (CInt(sMaxCode) + 1).ToString("000#")
            ' 登録日は＝システム日付
            txtTourokubi.Text = DateToDataString(Today)
        Else
            MsgOut(lblMsgKok, "ERR", LanguageItemList(180))
        End If
    End Sub

    ''' <summary>
    ''' Loads the models of the maker picked in cmbMaker into sArrPanelKok and lists their names in
    ''' cmbKatasiki in the same order. It also fires when SetTableToGamen selects the customer's
    ''' maker, which fills the model list before that method sets the model.
    ''' </summary>
    Private Sub cmbMaker_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMaker.SelectedIndexChanged

        Dim WkDBAccess As New clsDataAccess
        Dim WkMakerCode As String = ""

        cmbKatasiki.DropDownStyle = ComboBoxStyle.DropDownList
        cmbKatasiki.Items.Clear()
        ' Count is never negative, so this test passes for an empty list too. The SelectedIndex
        ' check below is what stops a lookup when no maker is selected.
        If sArrMakerName.Count >= 0 Then
            '2014.10.18 メーカー無しパネル型式を追加のため↑にした
            If cmbMaker.SelectedIndex >= 0 Then
                ' The combo index is used as a position in sArrMakerName, which relies on that
                ' list being in the same order as cmbMaker's items.
                WkMakerCode = sArrMakerName.Item(cmbMaker.SelectedIndex).PanelMakerCD
                ' Cleared first so the list holds only this maker's models and stays aligned with
                ' cmbKatasiki's items, which were cleared above.
                sArrPanelKok.Clear()
                If WkDBAccess.GetPanelInfo(WkMakerCode, sArrPanelKok, frmMain.sArrPanel) = True Then
                    Dim i As Integer
                    Dim tblPan As clsDefine.PANEL
                    For i = 0 To sArrPanelKok.Count - 1
                        tblPan = CType(sArrPanelKok.Item(i), clsDefine.PANEL)
                        'パネル型式を全てセット
                        cmbKatasiki.Items.Add(tblPan.sPanelKata)
                    Next i
                Else
                    cmbKatasiki.Items.Clear()
                End If
            End If
            WkDBAccess = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Copies the four coefficients of the chosen model into the read-only boxes, using the combo
    ''' index as a position in sArrPanelKok.
    ''' </summary>
    Private Sub cmbKatasiki_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbKatasiki.SelectedIndexChanged
        Dim ArrPos As Integer
        Dim tblPan As clsDefine.PANEL
        ' 選択しているパネル型式の情報をセット
        ArrPos = Me.cmbKatasiki.SelectedIndex
        If ArrPos <= sArrPanelKok.Count - 1 Then
            tblPan = CType(sArrPanelKok.Item(ArrPos), clsDefine.PANEL)
            '短絡電流温度係数
            If tblPan.fTanraku >= 0 Then
                txtTanrakuKok.Text = CStr(tblPan.fTanraku)
            End If
            '--------------------------------------------------------------------------------
            '開放電圧温度係数
            If tblPan.fTanraku >= 0 Then
                txtKaihouKok.Text = CStr(tblPan.fKaihou)
            End If
            '--------------------------------------------------------------------------------
            '直列抵抗値
            If tblPan.fTanraku >= 0 Then
                txtTyokuretuKok.Text = CStr(tblPan.fTyokuretu)
            End If
            '--------------------------------------------------------------------------------
            '曲線因子
            If tblPan.fTanraku >= 0 Then
                txtKyokusenKok.Text = CStr(tblPan.fKyokusen)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only switches the mode; nothing is deleted until btnSave_Click asks for confirmation and
    ''' carries it out.
    ''' </summary>
    Private Sub btnDelete_Click(sender As Object, e As EventArgs) Handles btnDelete.Click
        mMaintenanceMode_Kokyaku = MaintenanceMode.Delete
        Me.lblModeKok.Text = LanguageItemList(174)      '削除
    End Sub

    ''' <summary>
    ''' Leaves Insert or Delete mode and blanks the entry fields, the model list and the
    ''' coefficients. The number and name of the last searched customer stay shown.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Dim tblKokyaku As clsDefine.KOKYAKU = New clsDefine.KOKYAKU    ' SELECT結果格納
        mMaintenanceMode_Kokyaku = MaintenanceMode.Update
        Me.lblModeKok.Text = LanguageItemList(173)      '変更
        ' 顧客情報クリア
        Call ClearKokyakuTable(tblKokyaku)
        ' 顧客情報を画面にセット
        Call SetTableToGamen(tblKokyaku)
    End Sub

    ''' <summary>
    ''' Carries out the customer-tab mode. Insert and Update both build a record from the screen,
    ''' validate and normalize it, then pass it to UpdateKokyaku, which receives no mode. Delete
    ''' refuses customers that still have measurement records, asks for confirmation and then
    ''' deletes by code. A failure or a No answer exits early, skipping the success message and the
    ''' return to Update mode.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim WkDBAccess As New clsDataAccess
        Dim WkErrMsg As String = ""
        Dim tblKokyaku As clsDefine.KOKYAKU = New clsDefine.KOKYAKU    ' SELECT結果格納

        ' Clearing the label first means a validation error from CheckKokyakuData replaces an
        ' older message instead of appearing beside it.
        MsgOut(lblMsgKok, "INFO", "")

        Select Case mMaintenanceMode_Kokyaku
            Case MaintenanceMode.Insert, MaintenanceMode.Update
                '--------------------------------------------------
                ' 保存処理
                '--------------------------------------------------
                ' ＤＢクラス
                ' 画面入力値セット
                Call SetGamenToTable(tblKokyaku)
                ' 入力チェック
                If CheckKokyakuData(tblKokyaku) = True Then
                    ' 顧客情報登録
                    If WkDBAccess.UpdateKokyaku(tblKokyaku, frmMain.sArrKokyaku, WkErrMsg) = True Then
                        ' 顧客情報を画面にセット
                        Call ClearKokyakuTable(tblKokyaku)
                        Call SetTableToGamen(tblKokyaku)
                    Else
                        MsgOut(lblMsgKok, "ERR", WkErrMsg)
                        Exit Sub
                    End If
                Else
                    Exit Sub
                End If
            Case MaintenanceMode.Delete
                '--------------------------------------------------
                ' 削除処理
                '--------------------------------------------------
                ' 2015.03.12〜  計測管理テーブルに情報が登録されている顧客は削除しない → 登録テーブル（なしつぼ）を考慮
                If WkDBAccess.CheckKeisokuKanri(txtKokyakuCode.Text.Trim(), frmMain.sArrSokutei) = True Then
                    '削除失敗メッセージ（社内にて登録されています）を表示
                    MsgOut(lblMsgKok, "ERR", LanguageItemList(181))
                    Exit Sub
                End If
                If txtKokyakuCode.Text.Trim() <> "" Then
                    ' The prompt is built from three text items around the code, and only a Yes
                    ' answer goes on to DeleteKokyakuInf.
                    If MessageBox.Show(LanguageItemList(183) & txtKokyakuCode.Text & LanguageItemList(184) & vbCr & vbCr & LanguageItemList(185), LanguageItemList(182), MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                        If WkDBAccess.DeleteKokyakuInf(txtKokyakuCode.Text.Trim(), frmMain.sArrKokyaku) = True Then
                            ' 顧客情報を画面にセット
                            Call ClearKokyakuTable(tblKokyaku)
                            Call SetTableToGamen(tblKokyaku)
                        Else
                            MsgOut(lblMsgKok, "ERR", LanguageItemList(186) & txtKokyakuCode.Text.Trim() & LanguageItemList(187))
                            Exit Sub
                        End If
                    Else
                        Exit Sub
                    End If
                End If
                ' The searched number and name are blanked at the end of the delete branch, so the
                ' removed customer no longer appears selected.
                Me.txtKNo.Text = ""
                Me.txtName.Text = ""
        End Select
        MsgOut(lblMsgKok, "INFO", LanguageItemList(188))
        mMaintenanceMode_Kokyaku = MaintenanceMode.Update
        Me.lblModeKok.Text = LanguageItemList(173)      '変更
        ' ＤＢクラス破棄
        WkDBAccess = Nothing

    End Sub

    ''' <summary>
    ''' Closes and then disposes the form, so this instance cannot be shown again.
    ''' </summary>
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Reloads the maker list box and empties the code and name boxes, so the next maker save
    ''' starts from a fresh selection or a new code.
    ''' </summary>
    Private Sub btnPanelIchiran_Click(sender As Object, e As EventArgs) Handles btnPanelIchiran.Click
        sArrMakerName.Clear()
        'パネルメーカー一覧
        Call SetPanelMakerList(lstPanelMakerName)
        txtPanelMakerCode.Text = ""
        txtPanelMakerName.Text = ""
        MsgOut(lblMsgPnl, "INFO", LanguageItemList(189))
    End Sub

    ''' <summary>
    ''' Proposes a new maker code as one more than the code of the last entry in sArrMakerName; for
    ''' example "0007" gives "0008". The last entry is used, not the largest, and with an empty list
    ''' the start value "0000" gives "0001".
    ''' </summary>
    Private Sub btnSinkiMaker_Click(sender As Object, e As EventArgs) Handles btnSinkiMaker.Click
        Dim i As Integer
        Dim sMaxCode As String = "0000"

        i = 0
        ' The loop keeps overwriting sMaxCode, so after it ends only the final element's code
        ' remains.
        For Each tblPanM As clsPanelMakerInfo In sArrMakerName
            sMaxCode = sArrMakerName(i).PanelMakerCD
            i = i + 1
        Next
        txtPanelMakerCode.Text = (CInt(sMaxCode) + 1).ToString("000#")
        MsgOut(lblMsgPnl, "INFO", LanguageItemList(190))

    End Sub

    ''' <summary>
    ''' Saves a maker from the code and name boxes. Both must be filled, and the name must not match
    ''' an existing maker name. After a successful UpdateMaker, the list box and both panel-tab
    ''' maker combos are reloaded, so their indexes line up with the new list.
    ''' </summary>
    Private Sub btnSaveMaker_Click(sender As Object, e As EventArgs) Handles btnSaveMaker.Click

        Dim dbaccess As New clsDataAccess
        Dim tblPanelMaker As New clsDefine.PANEL_MAKER
        Dim sMakerCode As String
        Dim sMakerName As String
        Dim WkErrMsg As String = ""

        sMakerCode = txtPanelMakerCode.Text.Trim
        sMakerName = txtPanelMakerName.Text.Trim

        MsgOut(lblMsgPnl, "INFO", "")

        'パネルメーカー名称が登録されていない時
        If sMakerCode.Trim = "" Or sMakerName.Trim = "" Then
            MsgOut(lblMsgPnl, "ERR", LanguageItemList(191))
            Exit Sub
        End If

        'パネルメーカーが50バイト以上登録されている時
        If sMakerName.Length > 50 Then
            MsgOut(lblMsgPnl, "ERR", LanguageItemList(192))
            Exit Sub
        End If

        'パネルメーカー重複チェック
        If dbaccess.ChkMakerPanelName(sMakerName, frmMain.sArrMaker) = True Then
            MsgOut(lblMsgPnl, "ERR", LanguageItemList(193))
            Exit Sub
        Else

            tblPanelMaker.sPanelMaker = sMakerCode
            tblPanelMaker.sPanelMakerName = sMakerName

            If dbaccess.UpdateMaker(tblPanelMaker, frmMain.sArrMaker, WkErrMsg) = False Then
                MsgOut(lblMsgPnl, "ERR", WkErrMsg)
                Exit Sub
            Else
                ' After a successful save the list box is reloaded. The boxes are emptied only
                ' when at least one maker was listed, because SetPanelMakerList returns True only
                ' then.
                sArrMakerName.Clear()
                If SetPanelMakerList(lstPanelMakerName) Then
                    txtPanelMakerCode.Text = ""
                    txtPanelMakerName.Text = ""
                End If

                'パネルメーカー名称クリア
                sArrMakerName.Clear()

                ' パネルメーカー名称セット
                SetPanelMakerCombo(cmbPanelMakerName)
                'パネルメーカー名称クリア
                sArrMakerName.Clear()

                ' パネルメーカー名称セット
                SetPanelMakerCombo(cmbMakerNameHenkou)

                Me.Cursor = Cursors.Default
                MsgOut(lblMsgPnl, "INFO", LanguageItemList(194))
            End If
        End If

        dbaccess = Nothing


    End Sub

    ''' <summary>
    ''' Prepares an empty model entry in Insert mode with the default coefficients. The maker for
    ''' the new model is whatever cmbPanelMakerName shows at save time, and the maker-change combo
    ''' is disabled because inserts do not use it.
    ''' </summary>
    Private Sub btnSinkiKatasiki_Click(sender As Object, e As EventArgs) Handles btnSinkiKatasiki.Click

        cmbMakerNameHenkou.Enabled = False
        txtPanelKatasikiCode.Enabled = True
        txtPanelKatasikiCode.Text = ""
        txtTanraku.Text = cTanrakuInit
        txtKaihou.Text = cKaihouInit
        txtTyokuretu.Text = cTyokuretuInit
        txtKyokusen.Text = cKyokusenInit

        mMaintenanceMode_Panel = MaintenanceMode.Insert
        lblModePanel.Text = LanguageItemList(175)   '新規登録

        MsgOut(lblMsgPnl, "INFO", LanguageItemList(195))

    End Sub

    ''' <summary>
    ''' Enters maker-change mode. The source maker is the one selected in cmbPanelMakerName, and the
    ''' target is picked in cmbMakerNameHenkou, which is enabled and refilled here. After this
    ''' refill sArrMakerName follows cmbMakerNameHenkou, and btnSaveKatasiki_Click resolves both
    ''' combos' indexes against it.
    ''' </summary>
    Private Sub btnMakerHenkou_Click(sender As Object, e As EventArgs) Handles btnMakerHenkou.Click
        mMaintenanceMode_Panel = MaintenanceMode.Update_Kata
        lblModePanel.Text = LanguageItemList(177)       '変更
        cmbMakerNameHenkou.Enabled = True

        'パネルメーカー名称クリア
        sArrMakerName.Clear()

        ' パネルメーカー名称セット
        SetPanelMakerCombo(cmbMakerNameHenkou)

        MsgOut(lblMsgPnl, "INFO", LanguageItemList(196))

    End Sub

    ''' <summary>
    ''' Only switches to model-delete mode; the model named in the model box is deleted at save
    ''' after confirmation.
    ''' </summary>
    Private Sub btnKatasikiSakujyo_Click(sender As Object, e As EventArgs) Handles btnKatasikiSakujyo.Click
        mMaintenanceMode_Panel = MaintenanceMode.Delete_Kata
        lblModePanel.Text = LanguageItemList(178)       '削除
        MsgOut(lblMsgPnl, "INFO", LanguageItemList(197))

    End Sub

    ''' <summary>
    ''' Runs the panel-tab mode. Insert and Update validate the maker, model name and four
    ''' coefficients and pass one record to UpdatePanel. Update_Kata moves the named model from the
    ''' maker in cmbPanelMakerName to the one in cmbMakerNameHenkou after confirmation, and
    ''' Delete_Kata removes the named model after confirmation. An error or a No answer exits before
    ''' the shared tail that resets the tab to Update.
    ''' </summary>
    Private Sub btnSaveKatasiki_Click(sender As Object, e As EventArgs) Handles btnSaveKatasiki.Click
        Dim dbaccess As New clsDataAccess
        Dim tblPanel As New clsDefine.PANEL
        Dim sNum As Single '数値チェック用
        Dim WkErrMsg As String = ""
        Dim sMakerCode As String = ""
        Dim sMakerName As String = ""
        Dim sMakerCodeHenkou As String = ""
        Dim sMakerNameHenkou As String = ""
        Dim sPanelkatasiki As String = ""

        MsgOut(lblMsgPnl, "INFO", "")

        'パネル型式　登録・変更
        'パネルメーカー名称
        Select Case mMaintenanceMode_Panel
            Case MaintenanceMode.Insert, MaintenanceMode.Update
                If cmbPanelMakerName.SelectedIndex < 0 Then
                    MsgOut(lblMsgPnl, "ERR", LanguageItemList(198))
                    Exit Sub
                Else
                    ' The maker code is taken from sArrMakerName at the combo's index, so the list
                    ' must be in the same order as cmbPanelMakerName's items.
                    tblPanel.sPanelMaker = sArrMakerName(cmbPanelMakerName.SelectedIndex).PanelMakerCD
                End If

                'パネル型式　未入力チェック
                If txtPanelKatasikiCode.Text.Trim() = "" Then
                    MsgOut(lblMsgPnl, "ERR", LanguageItemList(199))
                    Exit Sub
                Else
                    tblPanel.sPanelKata = txtPanelKatasikiCode.Text.Trim
                End If

                '"短絡電流温度係数:テキスト未入力の場合、デフォルト値代入　数値入力は必須(チェックのみ）とする
                If txtTanraku.Text.Trim = "" Then
                    txtTanraku.Text = cTanrakuInit
                End If
                If Single.TryParse(txtTanraku.Text, sNum) = True Then
                    ' TryParse only validates and sNum is discarded; the field gets the box text
                    ' through implicit string-to-number conversion.
                    tblPanel.fTanraku = txtTanraku.Text
                Else
                    MsgOut(lblMsgPnl, "ERR", LanguageItemList(200))
                    Exit Sub
                End If

                '"開放電圧温度係数:テキスト未入力の場合、デフォルト値代入 数値入力は必須(チェックのみ）とする
                If txtKaihou.Text.Trim = "" Then
                    txtKaihou.Text = cKaihouInit
                End If
                If Single.TryParse(txtKaihou.Text, sNum) = True Then
                    tblPanel.fKaihou = txtKaihou.Text
                Else
                    MsgOut(lblMsgPnl, "ERR", LanguageItemList(202))
                    Exit Sub
                End If

                '"直列抵抗値:テキスト未入力の場合、デフォルト値代入 数値入力は必須(チェックのみ）とする
                If txtTyokuretu.Text.Trim = "" Then
                    txtTyokuretu.Text = cTyokuretuInit
                End If
                If Single.TryParse(txtTyokuretu.Text, sNum) = True Then
                    tblPanel.fTyokuretu = txtTyokuretu.Text
                Else
                    MsgOut(lblMsgPnl, "ERR", LanguageItemList(204))
                    Exit Sub
                End If

                '曲線因子:テキスト未入力の場合、デフォルト値代入 数値入力は必須(チェックのみ）とする
                If txtKyokusen.Text.Trim = "" Then
                    txtKyokusen.Text = cKyokusenInit
                End If
                If Single.TryParse(txtKyokusen.Text, sNum) = True Then
                    tblPanel.fKyokusen = txtKyokusen.Text
                Else
                    MsgOut(lblMsgPnl, "ERR", LanguageItemList(206))
                    Exit Sub
                End If

                'パネル型式情報　登録
                If dbaccess.UpdatePanel(tblPanel, frmMain.sArrPanel, WkErrMsg) = False Then
                    MsgOut(lblMsgPnl, "ERR", WkErrMsg)
                    Exit Sub
                End If

            ' The model-change branch needs a model name, a source maker and a target maker with a
            ' different name.
            Case MaintenanceMode.Update_Kata
                'パネル型式変更
                sPanelkatasiki = txtPanelKatasikiCode.Text.Trim
                'パネル型式が選択されていない時
                If sPanelkatasiki = "" Then
                    MsgOut(lblMsgPnl, "ERR", LanguageItemList(208))
                    Exit Sub
                End If

                If cmbPanelMakerName.SelectedIndex >= 0 Then
                    sMakerCode = sArrMakerName(cmbPanelMakerName.SelectedIndex).PanelMakerCD
                    sMakerName = sArrMakerName(cmbPanelMakerName.SelectedIndex).PanelMakerName
                End If

                ' sMakerName stays empty when no source maker is selected, and the same holds for
                ' the target below. One empty test therefore covers both no selection and a blank
                ' name.
                If sMakerName = "" Then
                    MsgOut(lblMsgPnl, "ERR", LanguageItemList(209))
                    Exit Sub
                End If

                If cmbMakerNameHenkou.SelectedIndex >= 0 Then
                    sMakerCodeHenkou = sArrMakerName(cmbMakerNameHenkou.SelectedIndex).PanelMakerCD
                    sMakerNameHenkou = sArrMakerName(cmbMakerNameHenkou.SelectedIndex).PanelMakerName
                End If

                If sMakerNameHenkou = "" Then
                    MsgOut(lblMsgPnl, "ERR", LanguageItemList(210))
                    Exit Sub
                End If

                ' The makers are compared by name, not code, so picking the same maker in both
                ' combos is refused before the confirmation dialog.
                If sMakerName = sMakerNameHenkou Then
                    MsgOut(lblMsgPnl, "ERR", LanguageItemList(211))
                    Exit Sub
                End If

                If MessageBox.Show(LanguageItemList(213) & sPanelkatasiki & LanguageItemList(214) _
                                   & vbCr & sMakerName & LanguageItemList(215) _
                                   & vbCr & sMakerNameHenkou & LanguageItemList(216) _
                                   & vbCr & vbCr & LanguageItemList(217), LanguageItemList(212), MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then

                    ' On success the model list of the maker in cmbPanelMakerName is reloaded by
                    ' calling its change handler directly.
                    If dbaccess.ChangePanelMaker(sPanelkatasiki, sMakerCode, sMakerCodeHenkou, frmMain.sArrPanel) = True Then
                        'パネル型式更新
                        Call cmbPanelMakerName_SelectedIndexChanged(sender, e)
                    Else
                        MsgOut(lblMsgPnl, "ERR", LanguageItemList(218) & sPanelkatasiki & LanguageItemList(219))
                        Exit Sub
                    End If
                Else
                    Exit Sub
                End If

            Case MaintenanceMode.Delete_Kata
                ' A blank model name skips both the confirmation and the delete and goes straight
                ' to the reset below.
                If txtPanelKatasikiCode.Text.Trim() <> "" Then
                    If MessageBox.Show(LanguageItemList(221) & txtPanelKatasikiCode.Text & LanguageItemList(222) & vbCr & vbCr & LanguageItemList(223), LanguageItemList(220), MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                        If dbaccess.DeletePanelInf(txtPanelKatasikiCode.Text.Trim, frmMain.sArrPanel) = True Then
                            'パネル型式更新
                            Call cmbPanelMakerName_SelectedIndexChanged(sender, e)
                        Else
                            MsgOut(lblMsgPnl, "ERR", LanguageItemList(224) & txtPanelKatasikiCode.Text.Trim() & LanguageItemList(225))
                            Exit Sub
                        End If
                    Else
                        Exit Sub
                    End If
                End If
        End Select

        ' Shared tail for completed actions. The model box is locked again, the target combo is
        ' emptied and disabled until btnMakerHenkou_Click refills it, and the model list of the
        ' selected maker is reloaded.
        txtPanelKatasikiCode.Text = ""
        txtPanelKatasikiCode.Enabled = False
        cmbMakerNameHenkou.Items.Clear()
        cmbMakerNameHenkou.Enabled = False
        ' This reload can write default coefficients when the maker's model lookup fails, but the
        ' lines below blank all four boxes afterwards, so the tab always ends with empty
        ' coefficient boxes.
        cmbPanelMakerName_SelectedIndexChanged(sender, e)

        txtPanelKatasikiCode.Text = ""
        txtTanraku.Text = ""
        txtKaihou.Text = ""
        txtTyokuretu.Text = ""
        txtKyokusen.Text = ""

        MsgOut(lblMsgPnl, "INFO", LanguageItemList(226))

        mMaintenanceMode_Panel = MaintenanceMode.Update
        lblModePanel.Text = LanguageItemList(176)       '変更

        dbaccess = Nothing


    End Sub

    ''' <summary>
    ''' Same as btnClose_Click, for the panel tab's close button.
    ''' </summary>
    Private Sub btnPanelClose_Click(sender As Object, e As EventArgs) Handles btnPanelClose.Click
        Me.Close()
        Me.Dispose()
    End Sub

    '***************************************************************************************
    '機能：画面入力情報を顧客情報テーブル形式に変換
    '引数：
    '　　　tblKokyaku 　：顧客情報テーブル形式（OUT）
    '戻値：None
    '***************************************************************************************
    Private Sub SetGamenToTable(ByRef tblKokyaku As clsDefine.KOKYAKU)
        ' 顧客番号
        tblKokyaku.sKokyakuNo = txtKokyakuCode.Text
        ' 顧客名称
        tblKokyaku.sKokyakuName = txtKokyakuName.Text.Trim()
        ' フリガナ
        If LanguageType.Equals(LanguageKind.Japanese) Then
            tblKokyaku.sKanaName = txtNameKana.Text
        Else
            tblKokyaku.sKanaName = txtKokyakuName.Text.Trim().ToUpper
        End If
        ' 設置場所
        tblKokyaku.sSetti = txtSettibasyo.Text
        ' 郵便番号
        tblKokyaku.sYuubin = txtYuubinbangou.Text
        ' 住所
        tblKokyaku.sJyuusyo = txtJyuusyo.Text
        ' 電話番号１
        tblKokyaku.sTel1 = txtTel1.Text
        ' 電話番号２
        tblKokyaku.sTel2 = txtTel2.Text
        ' メールアドレス
        tblKokyaku.sMail = txtMail.Text
        ' パネルメーカー
        If cmbMaker.Text.Trim() = "" Then
            tblKokyaku.sPanelMaker = ""   ' 無しのとき""
        Else
            tblKokyaku.sPanelMaker = sArrMakerName.Item(cmbMaker.SelectedIndex).PanelMakerCD
        End If

        ' パネル型式
        tblKokyaku.sPanelKata = cmbKatasiki.Text
        ' パワコンメーカー
        tblKokyaku.sPawakonMaker = txtPawakon.Text
        ' 登録日
        tblKokyaku.sTourokubi = txtTourokubi.Text
        ' 設置日
        tblKokyaku.sSettibi = txtSettibi.Text

    End Sub

    '***************************************************************************************
    '機能：顧客情報テーブルを画面に表示
    '引数：tblKokyaku：顧客情報テーブル形式（IN）
    '戻値：None
    '***************************************************************************************
    Private Sub SetTableToGamen(ByVal tblKokyaku As clsDefine.KOKYAKU)
        ' 顧客番号
        txtKokyakuCode.Text = tblKokyaku.sKokyakuNo
        ' 顧客名称
        txtKokyakuName.Text = tblKokyaku.sKokyakuName
        ' フリガナ
        If LanguageType.Equals(LanguageKind.Japanese) Then
            txtNameKana.Text = tblKokyaku.sKanaName
        End If

        ' 設置場所
        txtSettibasyo.Text = tblKokyaku.sSetti
        ' 郵便番号
        txtYuubinbangou.Text = tblKokyaku.sYuubin
        ' 住所
        txtJyuusyo.Text = tblKokyaku.sJyuusyo
        ' 電話番号１
        txtTel1.Text = tblKokyaku.sTel1
        ' 電話番号２
        txtTel2.Text = tblKokyaku.sTel2
        ' メールアドレス
        txtMail.Text = tblKokyaku.sMail
        ' パネルメーカー
        Dim i As Integer = 0
        Dim tblPanM As clsPanelMakerInfo
        For Each tblPanM In sArrMakerName
            If sArrMakerName(i).PanelMakerCD = tblKokyaku.sPanelMaker Then
                cmbMaker.SelectedIndex = i
                Exit For
            End If
            i = i + 1
        Next

        ' パネル型式
        cmbKatasiki.Text = tblKokyaku.sPanelKata
        ' パネル型式(廃止した型式コードが設定されていた場合に型式コードの表示に空白を表示しない為)　2011.04.26
        If tblKokyaku.sPanelKata.Trim <> "" And cmbKatasiki.Text.Trim = "" Then
            '廃止された型式コード：
            MsgOut(lblMsgKok, "ERR", LanguageItemList(227) & tblKokyaku.sPanelKata & LanguageItemList(228))
        End If
        ' パワコンメーカー
        txtPawakon.Text = tblKokyaku.sPawakonMaker
        ' 登録日
        txtTourokubi.Text = tblKokyaku.sTourokubi
        ' 設置日
        txtSettibi.Text = tblKokyaku.sSettibi

    End Sub

    '***************************************************************************************
    '機能：顧客情報テーブルをクリア
    '引数：tblKokyaku：テーブル
    '戻値：None
    '***************************************************************************************
    Private Sub ClearKokyakuTable(ByRef tblKokyaku As clsDefine.KOKYAKU)

        tblKokyaku.sKokyakuNo = ""
        tblKokyaku.sKokyakuName = ""
        tblKokyaku.sKanaName = ""
        tblKokyaku.sSetti = ""
        tblKokyaku.sYuubin = ""
        tblKokyaku.sJyuusyo = ""
        tblKokyaku.sTel1 = ""
        tblKokyaku.sTel2 = ""
        tblKokyaku.sMail = ""
        tblKokyaku.sPanelMaker = ""
        tblKokyaku.sPanelKata = ""
        tblKokyaku.sPawakonMaker = ""
        tblKokyaku.sTourokubi = ""
        tblKokyaku.sSettibi = ""

        'パネルメーカー名称クリア
        sArrMakerName.Clear()
        ' パネルメーカー名称セット
        SetPanelMakerCombo(cmbMaker)

        cmbKatasiki.Items.Clear()

        txtTanrakuKok.Text = ""
        txtKaihouKok.Text = ""
        txtTyokuretuKok.Text = ""
        txtKyokusenKok.Text = ""

    End Sub

    '***************************************************************************************
    '機能：顧客情報データの入力チェック
    '引数：　tblKokyaku　：顧客情報テーブル情報（IN/OUT）
    '戻値：True：入力OK、False：入力不備
    '***************************************************************************************
    Private Function CheckKokyakuData(ByRef tblKokyaku As clsDefine.KOKYAKU) As Boolean

        CheckKokyakuData = False

        ' 顧客番号
        If tblKokyaku.sKokyakuNo.Trim = "" Then
            MsgOut(lblMsgKok, "ERR", LanguageItemList(229))
            Exit Function
        End If

        ' 顧客名称
        If tblKokyaku.sKokyakuName.Trim = "" Then
            MsgOut(lblMsgKok, "ERR", LanguageItemList(230))
            Exit Function
        End If

        Dim ChkBuf As String
        Dim ChkPos As Integer
        ' フリガナ
        If LanguageType.Equals(LanguageKind.Japanese) Then
            ' フリガナ
            If tblKokyaku.sKanaName.Trim = "" Then
                MsgOut(lblMsgKok, "ERR", LanguageItemList(231))
                Exit Function
            End If
            ' フリガナは、半角カナに変換可能な文字であること
            ChkBuf = tblKokyaku.sKanaName
            If LanguageType_OS.Equals(LanguageKind.Japanese) Then
                ChkBuf = StrConv(tblKokyaku.sKanaName, VbStrConv.Narrow)
            End If
            ' Upper-casing makes lower-case Latin letters acceptable; for example, "abc" is stored
            ' as "ABC".
            ChkBuf = ChkBuf.ToUpper
            ' A leading space is refused. The Trim test above only ensures the reading is not all
            ' spaces, so "  ｱｲｳ" reaches this check and fails.
            If ChkBuf.Substring(0, 1) = " " Then
                MsgOut(lblMsgKok, "ERR", LanguageItemList(232))
                Exit Function
            End If

            ' フリガナは、使用可能文字（0x20,0x30-39:0-9,0x41-4F:A-O,0x50-5F:P-_,0x61-6f:a-o,FF6F:tu,0x70-7F:p-del,0xFF66-9F:YO,0x00：NULL）であること
            For ChkPos = 0 To ChkBuf.Length - 1
                If (ChkBuf.Substring(ChkPos, 1) < "ｦ" Or ChkBuf.Substring(ChkPos, 1) > "ﾟ") And
                (ChkBuf.Substring(ChkPos, 1) < "A" Or ChkBuf.Substring(ChkPos, 1) > "Z") And
                (ChkBuf.Substring(ChkPos, 1) < "0" Or ChkBuf.Substring(ChkPos, 1) > "9") And
                 ChkBuf.Substring(ChkPos, 1) <> " " Then
                    MsgOut(lblMsgKok, "ERR", LanguageItemList(233) & ChkBuf.Substring(ChkPos, 1))
                    Exit Function
                End If
            Next
            ' The narrowed, upper-cased reading replaces the typed one.
            tblKokyaku.sKanaName = ChkBuf

        End If

        ' 登録日,設置日
        Dim dtDate As Date
        ' 設置日
        If tblKokyaku.sSettibi.Trim <> "" Then
            ' Date.TryParse follows the current culture, and an accepted date is stored in
            ' DateToDataString's format rather than as typed.
            If Date.TryParse(tblKokyaku.sSettibi, dtDate) = False Then
                MsgOut(lblMsgKok, "ERR", LanguageItemList(234))
                Exit Function
            Else
                tblKokyaku.sSettibi = DateToDataString(dtDate)
            End If

        End If
        ' 郵便番号
        If tblKokyaku.sYuubin.Trim <> "" Then
            ' 異体対応のため　2015.05.21
            ChkBuf = tblKokyaku.sYuubin
            If LanguageType_OS.Equals(LanguageKind.Japanese) Then
                ChkBuf = StrConv(tblKokyaku.sYuubin, VbStrConv.Narrow)
            End If

            For ChkPos = 0 To ChkBuf.Length - 1
                If ChkBuf.Substring(ChkPos, 1) < "0" Or ChkBuf.Substring(ChkPos, 1) > "9" Then
                    MsgOut(lblMsgKok, "ERR", LanguageItemList(235) & ChkBuf.Substring(ChkPos, 1))
                    Exit Function
                End If
            Next
            tblKokyaku.sYuubin = ChkBuf
        End If

        ' 電話番号１
        If tblKokyaku.sTel1.Trim <> "" Then
            ' 異体対応のため　2015.05.21
            ChkBuf = tblKokyaku.sTel1
            If LanguageType_OS.Equals(LanguageKind.Japanese) Then
                ChkBuf = StrConv(tblKokyaku.sTel1, VbStrConv.Narrow)
            End If

            For ChkPos = 0 To ChkBuf.Length - 1
                If ChkBuf.Substring(ChkPos, 1) < "0" Or ChkBuf.Substring(ChkPos, 1) > "9" Then
                    MsgOut(lblMsgKok, "ERR", LanguageItemList(236) & ChkBuf.Substring(ChkPos, 1))
                    Exit Function
                End If
            Next
            tblKokyaku.sTel1 = ChkBuf
        End If

        ' 電話番号２
        If tblKokyaku.sTel2.Trim <> "" Then
            ' 異体対応のため　2015.05.21
            ChkBuf = tblKokyaku.sTel2
            If LanguageType_OS.Equals(LanguageKind.Japanese) Then
                ChkBuf = StrConv(tblKokyaku.sTel2, VbStrConv.Narrow)
            End If

            For ChkPos = 0 To ChkBuf.Length - 1
                If ChkBuf.Substring(ChkPos, 1) < "0" Or ChkBuf.Substring(ChkPos, 1) > "9" Then
                    MsgOut(lblMsgKok, "ERR", LanguageItemList(237) & ChkBuf.Substring(ChkPos, 1))
                    Exit Function
                End If
            Next
            tblKokyaku.sTel2 = ChkBuf
        End If

        ' メールアドレス
        If tblKokyaku.sMail.Trim <> "" Then
            ' 異体対応のため　2015.05.21
            ChkBuf = tblKokyaku.sMail
            If LanguageType_OS.Equals(LanguageKind.Japanese) Then
                ChkBuf = StrConv(tblKokyaku.sMail, VbStrConv.Narrow)
            End If

            ' Mail characters must lie between "!" and "~", the printable ASCII range without
            ' space, so any space or non-ASCII character is refused. No other address format is
            ' checked.
            For ChkPos = 0 To ChkBuf.Length - 1
                If ChkBuf.Substring(ChkPos, 1) < "!" Or ChkBuf.Substring(ChkPos, 1) > "~" Then
                    MsgOut(lblMsgKok, "ERR", LanguageItemList(238) & ChkBuf.Substring(ChkPos, 1))
                    Exit Function
                End If
            Next
            tblKokyaku.sMail = ChkBuf
        End If

        CheckKokyakuData = True

    End Function

    '***************************************************************************************
    ' 機能：タブが選択されたとき
    ' 引数：
    ' 戻値：None:
    '***************************************************************************************
    Private Sub TabMaintenance_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabMaintenance.SelectedIndexChanged

        Dim i As Integer = CType(sender, TabControl).SelectedIndex

        Select Case i
            Case 0
                '----------------------------
                '顧客情報タブ処理
                '----------------------------
            Case 1
                '----------------------------
                'パネル情報タブ処理
                '----------------------------
        End Select
    End Sub

    '***************************************************************************************
    '機能：パネルメーカー一覧の読込み処理
    '引数：　lstMakerName　：
    '戻値：True:読込成功、False:読込失敗。
    '***************************************************************************************
    Private Function SetPanelMakerList(ByVal lstMakerName As ListBox) As Boolean
        Dim WkDBAccess As clsDataAccess = New clsDataAccess
        SetPanelMakerList = False
        Dim i As Integer

        lstMakerName.Items.Clear()

        If WkDBAccess.SetPanelMakerName(sArrMakerName, frmMain.sArrMaker) = True Then
            i = 0
            For Each tblPanM As clsPanelMakerInfo In sArrMakerName
                lstMakerName.Items.Add(sArrMakerName(i).PanelMakerName)
                i = i + 1
                SetPanelMakerList = True
            Next
        End If

        WkDBAccess = Nothing

    End Function

    ''' <summary>
    ''' Copies the chosen maker's code and name into the edit boxes, so a later save sends
    ''' UpdateMaker that existing code with the edited name.
    ''' </summary>
    Private Sub lstPanelMakerName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstPanelMakerName.SelectedIndexChanged
        If lstPanelMakerName.SelectedIndex >= 0 Then
            txtPanelMakerCode.Text = sArrMakerName(lstPanelMakerName.SelectedIndex).PanelMakerCD
            txtPanelMakerName.Text = sArrMakerName(lstPanelMakerName.SelectedIndex).PanelMakerName
        End If

    End Sub
    ''' <summary>
    ''' Fills a maker combo the same way SetPanelMakerList fills the list box, but returns nothing,
    ''' so a failed load just leaves the combo empty. DropDownList limits the user to the listed
    ''' makers.
    ''' </summary>
    Private Sub SetPanelMakerCombo(ByVal cmbMakerName As ComboBox)
        Dim WkDBAccess As clsDataAccess = New clsDataAccess
        Dim i As Integer
        cmbMakerName.DropDownStyle = ComboBoxStyle.DropDownList

        cmbMakerName.Items.Clear()
        If WkDBAccess.SetPanelMakerName(sArrMakerName, frmMain.sArrMaker) = True Then
            i = 0
            For Each tblPanM As clsPanelMakerInfo In sArrMakerName
                cmbMakerName.Items.Add(sArrMakerName(i).PanelMakerName)
                i = i + 1
            Next
        End If

    End Sub

    ''' <summary>
    ''' Loads the models of the maker chosen in cmbPanelMakerName into sArrPanel and lists them in
    ''' cmbPanelKatasiki in the same order. When GetPanelInfo fails, the model box is blanked and
    ''' the coefficients are reset to their defaults. It is also called directly from
    ''' btnSaveKatasiki_Click to refresh the list after a change.
    ''' </summary>
    Private Sub cmbPanelMakerName_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPanelMakerName.SelectedIndexChanged
        Dim WkDBAccess As New clsDataAccess
        Dim WkMakerCode As String = ""

        cmbPanelKatasiki.DropDownStyle = ComboBoxStyle.DropDownList
        cmbPanelKatasiki.Items.Clear()
        If sArrMakerName.Count >= 0 Then
            If cmbPanelMakerName.SelectedIndex >= 0 Then
                WkMakerCode = sArrMakerName.Item(cmbPanelMakerName.SelectedIndex).PanelMakerCD
                sArrPanel.Clear()
                If WkDBAccess.GetPanelInfo(WkMakerCode, sArrPanel, frmMain.sArrPanel) = True Then
                    Dim i As Integer
                    Dim tblPan As clsDefine.PANEL
                    For i = 0 To sArrPanel.Count - 1
                        tblPan = CType(sArrPanel.Item(i), clsDefine.PANEL)
                        'パネル型式を全てセット
                        cmbPanelKatasiki.Items.Add(tblPan.sPanelKata)
                    Next i
                Else
                    cmbPanelKatasiki.Items.Clear()
                    txtPanelKatasikiCode.Text = ""
                    txtTanraku.Text = cTanrakuInit
                    txtKaihou.Text = cKaihouInit
                    txtTyokuretu.Text = cTyokuretuInit
                    txtKyokusen.Text = cKyokusenInit
                End If
            End If
            WkDBAccess = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Puts the chosen model name in the model box and its coefficients in the four boxes, using
    ''' the combo index as a position in sArrPanel. As in cmbKatasiki_SelectedIndexChanged, all four
    ''' writes depend on fTanraku being non-negative.
    ''' </summary>
    Private Sub cmbPanelKatasiki_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPanelKatasiki.SelectedIndexChanged
        Dim ArrPos As Integer
        Dim tblPan As clsDefine.PANEL
        ' 選択しているパネル型式の情報をセット
        ArrPos = Me.cmbPanelKatasiki.SelectedIndex
        txtPanelKatasikiCode.Text = Me.cmbPanelKatasiki.Text
        If ArrPos <= sArrPanel.Count - 1 Then
            tblPan = CType(sArrPanel.Item(ArrPos), clsDefine.PANEL)
            '短絡電流温度係数
            If tblPan.fTanraku >= 0 Then
                txtTanraku.Text = CStr(tblPan.fTanraku)
            End If
            '--------------------------------------------------------------------------------
            '開放電圧温度係数
            If tblPan.fTanraku >= 0 Then
                txtKaihou.Text = CStr(tblPan.fKaihou)
            End If
            '--------------------------------------------------------------------------------
            '直列抵抗値
            If tblPan.fTanraku >= 0 Then
                txtTyokuretu.Text = CStr(tblPan.fTyokuretu)
            End If
            '--------------------------------------------------------------------------------
            '曲線因子
            If tblPan.fTanraku >= 0 Then
                txtKyokusen.Text = CStr(tblPan.fKyokusen)
            End If
        End If

    End Sub

    '***************************************************************************************
    '機能：メッセージ出力（Error,Info）
    '引数：sMode メッセージの種類 ERR:エラー   INFO:情報
    '戻値：None
    '***************************************************************************************
    Private Sub MsgOut(ByVal objMsg As Label, ByVal sMode As String, ByVal sMsg As String)

        'Error:文字色赤   Info:文字色青   その他:文字色黒 (フォーム上のみ）
        '色指定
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
    ''' Loads the STC table into sArrStcData. On failure it returns False with a message built from
    ''' two text items; sErrMsg is emptied first, so a success leaves it blank.
    ''' </summary>
    Public Function fReadSTCData(ByRef sErrMsg As String) As Boolean
        'STC 特性値表　読込
        Dim WkDBAccess As New clsDataAccess

        fReadSTCData = True
        sErrMsg = ""

        If WkDBAccess.SetSTCTbl(sArrStcData) = False Then
            sErrMsg = sErrMsg + LanguageItemList(498) + LanguageItemList(14)    '特性値表の読込みに失敗しました。
            fReadSTCData = False
        End If
    End Function

    ''' <summary>
    ''' Fills the panel tab's four coefficient boxes from the STC table entry whose number matches
    ''' the typed one; for example, "12" copies entry 12's four values. Non-numeric text and unknown
    ''' numbers each show their own error, and a hit clears the message.
    ''' </summary>
    Private Sub btnReadTokusei_Click(sender As Object, e As EventArgs) Handles btnReadTokusei.Click
        Dim iSTCNo As Integer
        Dim isStc As Integer
        Dim bFlag As Boolean = False
        If Integer.TryParse(txtSTCNo.Text.Trim, iSTCNo) Then
            isStc = iSTCNo
        Else
            'エラーメッセージ(特性値表番号データは、約168まで入力可能です)
            MsgOut(lblMsgPnl, "ERR", LanguageItemList(496))
            Exit Sub
        End If

        ' The first entry with a matching number wins. The mode is untouched, so the values are
        ' stored only by a later save in Insert or Update mode.
        For Each staData As clsSTCData In sArrStcData
            If staData.StcNo = isStc Then
                txtTanraku.Text = staData.Tanraku.ToString
                txtKaihou.Text = staData.Kaihou.ToString
                txtTyokuretu.Text = staData.Tyokuretu.ToString
                txtKyokusen.Text = staData.Kyokusen.ToString
                bFlag = True
                Exit For
            End If
        Next

        If bFlag = False Then
            'エラーメッセージ(特性値表番号は、入力された番号は存在しません。再度入力し直してください。)
            MsgOut(lblMsgPnl, "ERR", LanguageItemList(497))
        Else
            MsgOut(lblMsgPnl, "", "")
        End If
    End Sub

    ''' <summary>
    ''' Copies the customer, panel and maker CSV files from a chosen folder into the program's DATA
    ''' folder, then reloads data in frmMain and refills all four maker controls. The folder browser
    ''' starts at a fixed CSV folder if it exists, and otherwise at the DATA folder beside the
    ''' startup folder.
    ''' </summary>
    Private Sub btnAtoB_Click(sender As Object, e As EventArgs) Handles btnAtoB.Click

        Dim bRet As Boolean = True
        Dim objDiag As clsDialog = New clsDialog
        Dim sSelDir As String = "" 'フォルダ選択ダイアログの初期値として設定
        Dim sSelect As String = "" 'フォルダ選択ダイアログで選択されたフォルダ
        Dim sCSVPath As String = "C:\StringTracerPC\DATA\"
        Dim sDataPath As String = Application.StartupPath & "\..\DATA\"
        Dim funcFile As clsFileIO = New clsFileIO
        Dim sReadFile As String = "" '読み取り元ファイル
        Dim sWriteFile As String = "" '書き込み元ファイル
        Dim sDataFiles() As String = {"USER.CSV", "PANEL.CSV", "MAKER.CSV"}
        Dim sErrFiles As String = ""
        Dim bFileErr As Boolean = False '1つでも更新中にエラーが発生していたらTrue
        Dim iFiles As Integer = 0 '…ワーク
        Dim errMsg As String = ""

        If IO.Directory.Exists(sCSVPath) Then
            sSelDir = sCSVPath
        Else
            sSelDir = sDataPath
        End If

        '参照するフォルダを取得
        If objDiag.dlgFolderBrowser(LanguageItemList(418), sSelDir, sSelect, True) Then
            ' Each of the three files is handled on its own. A missing or uncopied file is added
            ' to sErrFiles and the loop goes on, so the other files are still copied.
            For iFiles = 0 To 2
                sReadFile = sSelect + "\" + sDataFiles(iFiles)
                sWriteFile = sDataPath + sDataFiles(iFiles)
                If Not funcFile.pfCheckFile(sReadFile) Then
                    ' bRet is never changed from True, so this line sets bFileErr to True.
                    bFileErr = bFileErr Or bRet
                    sErrFiles = sErrFiles & sDataFiles(iFiles) & " "
                Else
                    If Not funcFile.pfCopyFile(sReadFile, sWriteFile, True) Then
                        bFileErr = bFileErr Or bRet
                        sErrFiles = sErrFiles & sDataFiles(iFiles) & " "
                    End If
                End If
            Next

            If bFileErr Then
                ' For example, a missing MAKER.CSV shows "MAKER.CSV " followed by the joined
                ' failure text.
                MsgOut(lblMsgKok, "ERR", sErrFiles & "の" & LanguageItemList(441))
            Else
                MsgOut(lblMsgKok, "INFO", LanguageItemList(530))
            End If
        End If

        objDiag = Nothing
        funcFile = Nothing

        'データリロード処理（計測一覧、顧客情報　　関連　）　再読込みすると各種関連データも更新する仕様 2015.06.03
        If frmMain.fReadData(errMsg) = False Then
            MsgOut(lblMsgKok, "ERR", errMsg)
        End If
        ' The panel tab's maker list and combos are refilled from the reloaded makers, as after
        ' a maker save, and so is the customer tab's maker combo.
        sArrMakerName.Clear()
        Call SetPanelMakerList(lstPanelMakerName)
        sArrMakerName.Clear()
        SetPanelMakerCombo(cmbPanelMakerName)
        sArrMakerName.Clear()
        SetPanelMakerCombo(cmbMakerNameHenkou)
        sArrMakerName.Clear()
        ' cmbMaker is filled last, so afterwards sArrMakerName follows the customer tab's maker
        ' combo.
        SetPanelMakerCombo(cmbMaker)

    End Sub

    '***************************************************************************************
    '機能：登録情報一覧　タブコントロール初期処理
    '引数：None
    '戻値：None
    '***************************************************************************************
    Private Sub TabMaintenance_Init()

        ' Fixed 80 by 20 tabs with owner drawing, so TabMaintenance_DrawItem paints every tab
        ' header.
        TabMaintenance.SizeMode = TabSizeMode.Fixed
        TabMaintenance.ItemSize = New Size(80, 20)
        TabMaintenance.DrawMode = TabDrawMode.OwnerDrawFixed

    End Sub

    '***************************************************************************************
    '機能：登録情報一覧　タブコントロール描画処理
    '引数：None
    '戻値：None
    '***************************************************************************************
    Private Sub TabMaintenance_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles TabMaintenance.DrawItem

        ' Paints one tab header: the selected tab in white on steel blue and the others in system
        ' control colours, with the caption centred both ways in the tab bounds.
        Dim tabC As TabControl = CType(sender, TabControl)
        Dim title As String = tabC.TabPages(e.Index).Text
        Dim foreBrush As Brush
        Dim backBrush As Brush

        If (e.State And DrawItemState.Selected) =
       DrawItemState.Selected Then
            foreBrush = Brushes.White
            backBrush = Brushes.SteelBlue
        Else
            foreBrush = SystemBrushes.ControlText
            backBrush = SystemBrushes.Control
        End If

        Dim sf As New StringFormat()
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center

        e.Graphics.FillRectangle(backBrush, e.Bounds)
        e.Graphics.DrawString(title, e.Font, foreBrush, e.Bounds, sf)
    End Sub

End Class
