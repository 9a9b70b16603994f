<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgCalendar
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
        Me.btnPrev = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.lblMonth = New System.Windows.Forms.Label()
        Me.lblSelect = New System.Windows.Forms.Label()
        Me.lblMark = New System.Windows.Forms.Label()
        Me.GridCalendar = New System.Windows.Forms.DataGridView()
        CType(Me.GridCalendar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnPrev
        '
        Me.btnPrev.Location = New System.Drawing.Point(12, 10)
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(70, 23)
        Me.btnPrev.TabIndex = 0
        Me.btnPrev.Text = "◀前月"
        '
        'lblMonth
        '
        Me.lblMonth.Location = New System.Drawing.Point(88, 10)
        Me.lblMonth.Name = "lblMonth"
        Me.lblMonth.Size = New System.Drawing.Size(140, 23)
        Me.lblMonth.TabIndex = 1
        Me.lblMonth.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(234, 10)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(70, 23)
        Me.btnNext.TabIndex = 2
        Me.btnNext.Text = "翌月▶"
        '
        'GridCalendar
        '
        Me.GridCalendar.AllowUserToAddRows = False
        Me.GridCalendar.AllowUserToDeleteRows = False
        Me.GridCalendar.AllowUserToResizeColumns = False
        Me.GridCalendar.AllowUserToResizeRows = False
        Me.GridCalendar.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.GridCalendar.Location = New System.Drawing.Point(12, 40)
        Me.GridCalendar.MultiSelect = False
        Me.GridCalendar.Name = "GridCalendar"
        Me.GridCalendar.ReadOnly = True
        Me.GridCalendar.RowHeadersVisible = False
        Me.GridCalendar.ColumnHeadersHeight = 20
        Me.GridCalendar.RowTemplate.Height = 26
        Me.GridCalendar.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.GridCalendar.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.GridCalendar.Size = New System.Drawing.Size(292, 194)
        Me.GridCalendar.TabIndex = 3
        '
        'lblSelect
        '
        Me.lblSelect.Location = New System.Drawing.Point(12, 240)
        Me.lblSelect.Name = "lblSelect"
        Me.lblSelect.Size = New System.Drawing.Size(180, 16)
        Me.lblSelect.TabIndex = 4
        '
        'lblMark
        '
        Me.lblMark.Location = New System.Drawing.Point(192, 240)
        Me.lblMark.Name = "lblMark"
        Me.lblMark.Size = New System.Drawing.Size(112, 16)
        Me.lblMark.TabIndex = 5
        Me.lblMark.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(138, 262)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(80, 21)
        Me.OK_Button.TabIndex = 6
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(224, 262)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(80, 21)
        Me.Cancel_Button.TabIndex = 7
        Me.Cancel_Button.Text = "キャンセル"
        '
        'dlgCalendar
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(316, 292)
        Me.Controls.Add(Me.btnPrev)
        Me.Controls.Add(Me.lblMonth)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.GridCalendar)
        Me.Controls.Add(Me.lblSelect)
        Me.Controls.Add(Me.lblMark)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgCalendar"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "測定日選択"
        CType(Me.GridCalendar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents btnPrev As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents lblMonth As System.Windows.Forms.Label
    Friend WithEvents lblSelect As System.Windows.Forms.Label
    Friend WithEvents lblMark As System.Windows.Forms.Label
    Friend WithEvents GridCalendar As System.Windows.Forms.DataGridView
End Class
