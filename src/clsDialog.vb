' Wraps standard Windows Forms pickers so a caller can choose a folder, a drive or a file to open.
' Each method hands the choice back through a ByRef string and returns True only when something
' was chosen; on cancel or a swallowed exception it returns False and leaves that string as it
' was. The class keeps no state between calls: each dialog is created and disposed within one
' call, and dlgDrive fills the ComboBox the caller passes in.
Imports System.IO
Imports System.Windows.Forms

Public Class clsDialog

    ' フォルダダイアログ用
    Public Function dlgFolderBrowser( _
    ByVal sCaption As String, _
    ByVal sFirstPath As String, _
    ByRef sSetPath As String, _
    Optional ByVal bNewFolder As Boolean = True) As Boolean

        ' The dialog is created before the Try, so the Dispose after it runs whether the dialog
        ' succeeds, is cancelled or throws.
        Dim fbDlg As FolderBrowserDialog
        fbDlg = New FolderBrowserDialog

        dlgFolderBrowser = False                          ' キャンセルが押されたとき戻り値は False

        Try
            fbDlg.Description = sCaption                  ' 「フォルダの参照ダイアログのタイトル」を指定
            fbDlg.RootFolder = Environment.SpecialFolder.MyComputer ' 「ユーザーが選択するルートになるフォルダ」その下に「マイコンピュータ」、その下に「ドライブとフォルダ」
            fbDlg.SelectedPath = sFirstPath               ' 「デフォルトの選択されるパス」を指定
            fbDlg.ShowNewFolderButton = bNewFolder        ' 「新しいフォルダボタンを表示する」を指定
            If fbDlg.ShowDialog = DialogResult.OK Then    ' 実行。「OK」が選択されたら
                sSetPath = fbDlg.SelectedPath             ' フォルダ名を呼び出す
                dlgFolderBrowser = True
            End If
        Catch ex As Exception
        End Try

        fbDlg.Dispose()

    End Function
    ' ドライブ選択用
    Public Function dlgDrive(ByVal cmbDrive As ComboBox, ByRef sSetPath As String) As Boolean

        Dim iDrvCnt As Integer = 0
        Dim sDrvARR() As String
        Dim sNameARR() As String

        dlgDrive = False

        Try
            ' ドライブのコンボボックスセット
            cmbDrive.Items.Clear()
            cmbDrive.DropDownStyle = ComboBoxStyle.DropDownList
            cmbDrive.BeginUpdate()

            ' Both arrays grow by one slot per drive, so index iDrvCnt matches across the drive
            ' name, its label and the ComboBox item. For example, drives C:\ and D:\ end up as
            ' items 0 and 1.
            For Each Drv As DriveInfo In DriveInfo.GetDrives()
                ReDim Preserve sDrvARR(iDrvCnt)
                ReDim Preserve sNameARR(iDrvCnt)
                sDrvARR(iDrvCnt) = Drv.Name
                ' A drive that is not ready, such as an empty removable drive, would throw when
                ' its VolumeLabel is read, so it gets the fallback text instead.
                If Drv.IsReady Then
                    ' A label that cannot be read, as on a drive without access, takes the same text.
                    Try
                        sNameARR(iDrvCnt) = Drv.VolumeLabel
                    Catch ex As Exception
                        sNameARR(iDrvCnt) = clsLanguage.LanguageItemList(456)
                    End Try
                Else
                    sNameARR(iDrvCnt) = clsLanguage.LanguageItemList(456)
                End If
                ' Item text joins the root and the label, for example "C:\ : System".
                cmbDrive.Items.Add(sDrvARR(iDrvCnt) & " : " & sNameARR(iDrvCnt))
                iDrvCnt = iDrvCnt + 1
            Next
        Catch ex As Exception
        End Try

        ' iDrvCnt counts the drives added. With none, nothing is selected and the call returns
        ' False. Otherwise sSetPath gets the first drive, which is the one selected.
        cmbDrive.EndUpdate()
        ' If an exception stops the loop partway, the drives already added stay in the list, and
        ' the first of them is still selected and returned.
        If iDrvCnt > 0 Then                       ' リストが取得できたとき
            cmbDrive.SelectedIndex = 0
            sSetPath = sDrvARR(0)
            dlgDrive = True
        End If

    End Function
    ' ファイルを開く
    Public Function dlgOpenFile( _
    ByVal sCaption As String, _
    ByVal sDefaultName As String, _
    ByVal sFirstPath As String, _
    ByVal sFilter As String, _
    ByRef sSetFileName As String, _
    Optional ByVal CheckFile As Boolean = True, _
    Optional ByVal CheckPath As Boolean = True) As Boolean

        ' Created outside the Try for the same reason as fbDlg, so that Dispose always runs.
        Dim ofDlg As OpenFileDialog
        ofDlg = New OpenFileDialog

        dlgOpenFile = False

        Try
            ofDlg.Title = sCaption                        ' 「ダイアログのタイトル」を指定
            ofDlg.FileName = sDefaultName                 ' 「デフォルトのファイル名」を指定
            ofDlg.InitialDirectory = sFirstPath           ' 「初期ディレクトリ」を指定
            ofDlg.Filter = sFilter                        ' 「フィルタ」を指定
            ' With this set, the process's current directory is put back after the dialog closes,
            ' so relative paths used elsewhere still resolve as before.
            ofDlg.RestoreDirectory = True                 ' 「現在のディレクトリを復元する」を指定
            ofDlg.CheckFileExists = CheckFile             ' 「ファイルが存在しないときに警告する」を指定
            ofDlg.CheckPathExists = CheckPath             ' 「パスが存在しないときに警告する」を指定

            If ofDlg.ShowDialog() = DialogResult.OK Then  ' 実行。「開く」が押されたら
                sSetFileName = ofDlg.FileName
                dlgOpenFile = True
            End If
        Catch ex As Exception
        End Try

        ofDlg.Dispose()

    End Function

End Class
