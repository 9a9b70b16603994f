<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgSokResInfo
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.lblOkyakusama = New System.Windows.Forms.Label()
        Me.txtOkyakusama = New System.Windows.Forms.TextBox()
        Me.lblSetibasyo = New System.Windows.Forms.Label()
        Me.txtSetibasyo = New System.Windows.Forms.TextBox()
        Me.lblTenJisibi = New System.Windows.Forms.Label()
        Me.txtTenJisibi = New System.Windows.Forms.TextBox()
        Me.lblTenkensya = New System.Windows.Forms.Label()
        Me.txtTenkensya = New System.Windows.Forms.TextBox()
        Me.lblSetihoukou = New System.Windows.Forms.Label()
        Me.txtSetihoukou = New System.Windows.Forms.TextBox()
        Me.lblModKatasik = New System.Windows.Forms.Label()
        Me.txtModKatasik = New System.Windows.Forms.TextBox()
        Me.lblUntenKaisi = New System.Windows.Forms.Label()
        Me.txtUntenKaisi = New System.Windows.Forms.TextBox()
        Me.lblSetuzokNum = New System.Windows.Forms.Label()
        Me.txtSetuzokNum = New System.Windows.Forms.TextBox()
        Me.lblHanteiKiz = New System.Windows.Forms.Label()
        Me.cmbHanteiKiz = New System.Windows.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'lblOkyakusama
        '
        Me.lblOkyakusama.Location = New System.Drawing.Point(12, 15)
        Me.lblOkyakusama.Name = "lblOkyakusama"
        Me.lblOkyakusama.Size = New System.Drawing.Size(110, 12)
        Me.lblOkyakusama.TabIndex = 0
        '
        'txtOkyakusama
        '
        Me.txtOkyakusama.Location = New System.Drawing.Point(128, 12)
        Me.txtOkyakusama.Name = "txtOkyakusama"
        Me.txtOkyakusama.Size = New System.Drawing.Size(240, 19)
        Me.txtOkyakusama.TabIndex = 1
        '
        'lblSetibasyo
        '
        Me.lblSetibasyo.Location = New System.Drawing.Point(12, 41)
        Me.lblSetibasyo.Name = "lblSetibasyo"
        Me.lblSetibasyo.Size = New System.Drawing.Size(110, 12)
        Me.lblSetibasyo.TabIndex = 2
        '
        'txtSetibasyo
        '
        Me.txtSetibasyo.Location = New System.Drawing.Point(128, 38)
        Me.txtSetibasyo.Name = "txtSetibasyo"
        Me.txtSetibasyo.Size = New System.Drawing.Size(240, 19)
        Me.txtSetibasyo.TabIndex = 3
        '
        'lblTenJisibi
        '
        Me.lblTenJisibi.Location = New System.Drawing.Point(12, 67)
        Me.lblTenJisibi.Name = "lblTenJisibi"
        Me.lblTenJisibi.Size = New System.Drawing.Size(110, 12)
        Me.lblTenJisibi.TabIndex = 4
        '
        'txtTenJisibi
        '
        Me.txtTenJisibi.Location = New System.Drawing.Point(128, 64)
        Me.txtTenJisibi.Name = "txtTenJisibi"
        Me.txtTenJisibi.Size = New System.Drawing.Size(240, 19)
        Me.txtTenJisibi.TabIndex = 5
        '
        'lblTenkensya
        '
        Me.lblTenkensya.Location = New System.Drawing.Point(12, 93)
        Me.lblTenkensya.Name = "lblTenkensya"
        Me.lblTenkensya.Size = New System.Drawing.Size(110, 12)
        Me.lblTenkensya.TabIndex = 6
        '
        'txtTenkensya
        '
        Me.txtTenkensya.Location = New System.Drawing.Point(128, 90)
        Me.txtTenkensya.Name = "txtTenkensya"
        Me.txtTenkensya.Size = New System.Drawing.Size(240, 19)
        Me.txtTenkensya.TabIndex = 7
        '
        'lblSetihoukou
        '
        Me.lblSetihoukou.Location = New System.Drawing.Point(12, 119)
        Me.lblSetihoukou.Name = "lblSetihoukou"
        Me.lblSetihoukou.Size = New System.Drawing.Size(110, 12)
        Me.lblSetihoukou.TabIndex = 8
        '
        'txtSetihoukou
        '
        Me.txtSetihoukou.Location = New System.Drawing.Point(128, 116)
        Me.txtSetihoukou.Name = "txtSetihoukou"
        Me.txtSetihoukou.Size = New System.Drawing.Size(240, 19)
        Me.txtSetihoukou.TabIndex = 9
        '
        'lblModKatasik
        '
        Me.lblModKatasik.Location = New System.Drawing.Point(12, 145)
        Me.lblModKatasik.Name = "lblModKatasik"
        Me.lblModKatasik.Size = New System.Drawing.Size(110, 12)
        Me.lblModKatasik.TabIndex = 10
        '
        'txtModKatasik
        '
        Me.txtModKatasik.Location = New System.Drawing.Point(128, 142)
        Me.txtModKatasik.Name = "txtModKatasik"
        Me.txtModKatasik.Size = New System.Drawing.Size(240, 19)
        Me.txtModKatasik.TabIndex = 11
        '
        'lblUntenKaisi
        '
        Me.lblUntenKaisi.Location = New System.Drawing.Point(12, 171)
        Me.lblUntenKaisi.Name = "lblUntenKaisi"
        Me.lblUntenKaisi.Size = New System.Drawing.Size(110, 12)
        Me.lblUntenKaisi.TabIndex = 12
        '
        'txtUntenKaisi
        '
        Me.txtUntenKaisi.Location = New System.Drawing.Point(128, 168)
        Me.txtUntenKaisi.Name = "txtUntenKaisi"
        Me.txtUntenKaisi.Size = New System.Drawing.Size(240, 19)
        Me.txtUntenKaisi.TabIndex = 13
        '
        'lblSetuzokNum
        '
        Me.lblSetuzokNum.Location = New System.Drawing.Point(12, 197)
        Me.lblSetuzokNum.Name = "lblSetuzokNum"
        Me.lblSetuzokNum.Size = New System.Drawing.Size(110, 12)
        Me.lblSetuzokNum.TabIndex = 14
        '
        'txtSetuzokNum
        '
        Me.txtSetuzokNum.Location = New System.Drawing.Point(128, 194)
        Me.txtSetuzokNum.Name = "txtSetuzokNum"
        Me.txtSetuzokNum.Size = New System.Drawing.Size(240, 19)
        Me.txtSetuzokNum.TabIndex = 15
        '
        'lblHanteiKiz
        '
        Me.lblHanteiKiz.Location = New System.Drawing.Point(12, 223)
        Me.lblHanteiKiz.Name = "lblHanteiKiz"
        Me.lblHanteiKiz.Size = New System.Drawing.Size(110, 12)
        Me.lblHanteiKiz.TabIndex = 16
        '
        'cmbHanteiKiz
        '
        Me.cmbHanteiKiz.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHanteiKiz.Location = New System.Drawing.Point(128, 220)
        Me.cmbHanteiKiz.Name = "cmbHanteiKiz"
        Me.cmbHanteiKiz.Size = New System.Drawing.Size(240, 19)
        Me.cmbHanteiKiz.TabIndex = 17
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(202, 252)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(80, 21)
        Me.OK_Button.TabIndex = 18
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(288, 252)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(80, 21)
        Me.Cancel_Button.TabIndex = 19
        Me.Cancel_Button.Text = "キャンセル"
        '
        'dlgSokResInfo
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(380, 285)
        Me.Controls.Add(Me.lblOkyakusama)
        Me.Controls.Add(Me.txtOkyakusama)
        Me.Controls.Add(Me.lblSetibasyo)
        Me.Controls.Add(Me.txtSetibasyo)
        Me.Controls.Add(Me.lblTenJisibi)
        Me.Controls.Add(Me.txtTenJisibi)
        Me.Controls.Add(Me.lblTenkensya)
        Me.Controls.Add(Me.txtTenkensya)
        Me.Controls.Add(Me.lblSetihoukou)
        Me.Controls.Add(Me.txtSetihoukou)
        Me.Controls.Add(Me.lblModKatasik)
        Me.Controls.Add(Me.txtModKatasik)
        Me.Controls.Add(Me.lblUntenKaisi)
        Me.Controls.Add(Me.txtUntenKaisi)
        Me.Controls.Add(Me.lblSetuzokNum)
        Me.Controls.Add(Me.txtSetuzokNum)
        Me.Controls.Add(Me.lblHanteiKiz)
        Me.Controls.Add(Me.cmbHanteiKiz)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgSokResInfo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "測定結果情報入力"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lblOkyakusama As System.Windows.Forms.Label
    Friend WithEvents txtOkyakusama As System.Windows.Forms.TextBox
    Friend WithEvents lblSetibasyo As System.Windows.Forms.Label
    Friend WithEvents txtSetibasyo As System.Windows.Forms.TextBox
    Friend WithEvents lblTenJisibi As System.Windows.Forms.Label
    Friend WithEvents txtTenJisibi As System.Windows.Forms.TextBox
    Friend WithEvents lblTenkensya As System.Windows.Forms.Label
    Friend WithEvents txtTenkensya As System.Windows.Forms.TextBox
    Friend WithEvents lblSetihoukou As System.Windows.Forms.Label
    Friend WithEvents txtSetihoukou As System.Windows.Forms.TextBox
    Friend WithEvents lblModKatasik As System.Windows.Forms.Label
    Friend WithEvents txtModKatasik As System.Windows.Forms.TextBox
    Friend WithEvents lblUntenKaisi As System.Windows.Forms.Label
    Friend WithEvents txtUntenKaisi As System.Windows.Forms.TextBox
    Friend WithEvents lblSetuzokNum As System.Windows.Forms.Label
    Friend WithEvents txtSetuzokNum As System.Windows.Forms.TextBox
    Friend WithEvents lblHanteiKiz As System.Windows.Forms.Label
    Friend WithEvents cmbHanteiKiz As System.Windows.Forms.ComboBox
End Class
