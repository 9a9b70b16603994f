''' <summary>
''' Header fields of the Excel export (clsExcelOut reads the public fields after OK).
''' </summary>
Public Class dlgSokResInfo

    ''' <summary>
    ''' Each field keeps "" until OK copies the boxes in. After Cancel the fields keep their earlier
    ''' values.
    ''' </summary>
    Public sOkyakusama As String = ""       'お客様
    Public sSetibasyo As String = ""        '設置場所
    Public sTenJisibi As String = ""        '点検実施日
    Public sTenkensya As String = ""        '点検者
    Public sSetihoukou As String = ""       '設置方向
    Public sModKatasik As String = ""       'モジュール型式
    Public sUntenKaisi As String = ""       '運転開始
    Public sSetuzokNum As String = ""       '接続件数
    ''' <summary>
    ''' Holds the combo's SelectedIndex: 0 for the first item and 1 for the second.
    ''' </summary>
    Public iHanteiKiz As Integer = 0        '判定機設定

    Private Sub dlgSokResInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = CStr(clsLanguage.LanguageItemList(579))
        lblOkyakusama.Text = CStr(clsLanguage.LanguageItemList(580))
        lblSetibasyo.Text = CStr(clsLanguage.LanguageItemList(581))
        lblTenJisibi.Text = CStr(clsLanguage.LanguageItemList(582))
        lblTenkensya.Text = CStr(clsLanguage.LanguageItemList(583))
        lblSetihoukou.Text = CStr(clsLanguage.LanguageItemList(584))
        lblModKatasik.Text = CStr(clsLanguage.LanguageItemList(585))
        lblUntenKaisi.Text = CStr(clsLanguage.LanguageItemList(586))
        lblSetuzokNum.Text = CStr(clsLanguage.LanguageItemList(587))
        lblHanteiKiz.Text = CStr(clsLanguage.LanguageItemList(588))
        OK_Button.Text = CStr(clsLanguage.LanguageItemList(589))
        Cancel_Button.Text = CStr(clsLanguage.LanguageItemList(590))

        '判定機設定（1000V / 500V）
        cmbHanteiKiz.Items.Clear()
        cmbHanteiKiz.Items.Add(CStr(clsLanguage.LanguageItemList(612)))
        cmbHanteiKiz.Items.Add(CStr(clsLanguage.LanguageItemList(613)))
        ' Index 0 is preselected, so iHanteiKiz gets the first item unless the user changes it.
        cmbHanteiKiz.SelectedIndex = 0

        ' The date is prefilled in display format. sTenJisibi later receives whatever text the box
        ' holds, without converting it back.
        txtTenJisibi.Text = clsLanguage.DateToDispString(Today)
    End Sub

    ''' <summary>
    ''' Text is copied as typed, with no checks, so empty boxes give "".
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        sOkyakusama = txtOkyakusama.Text
        sSetibasyo = txtSetibasyo.Text
        sTenJisibi = txtTenJisibi.Text
        sTenkensya = txtTenkensya.Text
        sSetihoukou = txtSetihoukou.Text
        sModKatasik = txtModKatasik.Text
        sUntenKaisi = txtUntenKaisi.Text
        sSetuzokNum = txtSetuzokNum.Text
        iHanteiKiz = cmbHanteiKiz.SelectedIndex
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
