''' <summary>
''' On load, sets the title and wait message from language list entries.
''' </summary>
Public Class frmExcelOutWait

    Private Sub frmExcelOutWait_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = CStr(clsLanguage.LanguageItemList.Item(607))
        ' Entries 610 and 611 show on separate lines.
        Me.lblExlWaitMsg1.Text = CStr(clsLanguage.LanguageItemList.Item(610) + Environment.NewLine + clsLanguage.LanguageItemList.Item(611))

    End Sub
End Class
