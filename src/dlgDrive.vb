''' <summary>
''' Lets the user pick a drive and hands its root folder back to the caller. On load, it lists each
''' drive's root and volume label in a drop-down. The roots go into an array whose indexes match the
''' list items. OK copies the root at the selected index into pSetDrive, which the caller reads
''' after the dialog closes.
''' </summary>
Public Class dlgDrive

    ''' <summary>
    ''' Emptied on every load, so after Cancel it stays empty.
    ''' </summary>
    Public pSetDrive As String
    Dim clsDlg As New clsDialog
    Dim sGetPath As String = ""

    ''' <summary>
    ''' sDrive and sName grow by one slot per drive, kept in step with the items in cmbDrive.
    ''' </summary>
    Dim sDrive() As String
    Dim sName() As String
    Dim iCnt As Integer = 0

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        ' A list index maps straight to sDrive because both were filled in the same order.
        pSetDrive = sDrive(cmbDrive.SelectedIndex)
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgDrive_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = CStr(clsLanguage.LanguageItemList(452))
        Label1.Text = CStr(clsLanguage.LanguageItemList(453))
        OK_Button.Text = CStr(clsLanguage.LanguageItemList(454))
        Cancel_Button.Text = CStr(clsLanguage.LanguageItemList(455))

        pSetDrive = ""
        Try
            cmbDrive.Items.Clear()
            cmbDrive.DropDownStyle = ComboBoxStyle.DropDownList
            ' EndUpdate sits outside the Try, so the list still redraws if drive enumeration fails
            ' partway.
            cmbDrive.BeginUpdate()

            For Each sItem As IO.DriveInfo In IO.DriveInfo.GetDrives()

                ReDim Preserve sDrive(iCnt)
                ReDim Preserve sName(iCnt)

                ' The root must end with a separator, as "E:\" does, since callers join folder
                ' names straight onto it; Mono names a mount point without one.
                sDrive(iCnt) = sItem.Name 'ドライブ名
                If Not sDrive(iCnt).EndsWith(IO.Path.DirectorySeparatorChar) Then sDrive(iCnt) &= IO.Path.DirectorySeparatorChar
                If sItem.IsReady = True Then
                    ' A label that cannot be read, as on a drive without access, takes the same text.
                    Try
                        sName(iCnt) = sItem.VolumeLabel
                    Catch ex As Exception
                        sName(iCnt) = CStr(clsLanguage.LanguageItemList(456))
                    End Try
                Else
                    sName(iCnt) = CStr(clsLanguage.LanguageItemList(456))
                End If

                cmbDrive.Items.Add(sDrive(iCnt) & " : " & sName(iCnt)) 'コンボの登録

                ' iCnt counts the drives added so far and gives the next free slot.
                iCnt = iCnt + 1
            Next
        Catch ex As Exception

        End Try

        cmbDrive.EndUpdate()
        If iCnt > 0 Then
            ' Selects the last drive added; with three drives, iCnt is 3 and the index is 2.
            cmbDrive.SelectedIndex = iCnt - 1
        End If

    End Sub
End Class
