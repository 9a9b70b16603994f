' Controls the bulk CSV save state on the graph form. It shows or hides the four setting
' checkboxes from comma-separated flag strings, and it clears grid selections or grid contents. It
' also tracks an unsaved-settings flag that drives the bulk save button and asks the user before
' that state is abandoned. The last handler switches the tab control between fixed and stretching
' layout depending on screen width.
Partial Public Class frmGraph
    Inherits System.Windows.Forms.Form

#Region "CSV一括保存関連---------------------------------------------------------"
    Private Sub SelSaveCsvSetChkVisible(ByVal sInputIV As String, ByVal sInputPV As String, ByVal sInputSK As String, ByVal sInputKZ As String)
        Try
            Dim temp As String
            ' Only the second comma-separated field is tested, against the exact, case-sensitive
            ' text "True". For example, "x,True" shows the checkbox, while "x,true" or "x" does
            ' not. Input with no comma throws and is silently caught, so the remaining checkboxes
            ' keep their previous visibility.
            temp = Split(sInputIV, ",")(1)
            If temp = "True" Then
                chkIVTokuseiSetei.Visible = True
            Else
                chkIVTokuseiSetei.Visible = False
            End If

            temp = Split(sInputPV, ",")(1)
            If temp = "True" Then
                chkPVTokuseiSetei.Visible = True
            Else
                chkPVTokuseiSetei.Visible = False
            End If

            temp = Split(sInputSK, ",")(1)
            If temp = "True" Then
                chkKihonDataSetei.Visible = True
            Else
                chkKihonDataSetei.Visible = False
            End If

            temp = Split(sInputKZ, ",")(1)
            If temp = "True" Then
                chkKisoTokuseiSetei.Visible = True
            Else
                chkKisoTokuseiSetei.Visible = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SelSaveCsvSetClearSelection()
        Try
            GridKihon.ClearSelection()
            GridHikaku.ClearSelection()
            GridKihonData.ClearSelection()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub SelSaveCsvSetProcClr()
        Try
            txtKokyakuName.Text = ""
            txtKokyakuCodeText = ""
            txtKeisokubi.Text = ""
            GridKihon.Rows.Clear()
            GridHikaku.Rows.Clear()
            GridKihonData.Rows.Clear()
            GridSyousai.Rows.Clear()
            ' The selection counter is reset together with the grids so it does not count rows
            ' that no longer exist.
            selectStCount = 0
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub SelSaveSettingFlgSet(ByVal flg As Boolean)
        Try
            ' While either bSetExeFlg or bCDrwClickFlg is True, the call is ignored, and both the
            ' flag and the button keep their previous state.
            If bSetExeFlg = False And bCDrwClickFlg = False Then
                bSettingFlg = flg
                btnSelSave.Enabled = flg
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Function SelSaveAlert() As Boolean
        Dim rtn As Boolean = False
        Try
            ' Returns False when no settings are pending or the user answers No. Cancel returns
            ' True, and Yes returns whatever the CSV save routine reports.
            If (bSettingFlg) Then
                Dim result As DialogResult = MessageBox.Show(CStr(clsLanguage.LanguageItemList(615)),
                                                             CStr(clsLanguage.LanguageItemList(616)),   'メッセージ
                                                             MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                'ボタンがクリックされたときの処理
                If (result = DialogResult.Yes) Then
                    'CSV保存処理へ
                    rtn = SelSaveCsvSaveSub()
                ElseIf (result = DialogResult.Cancel) Then
                    'キャンセル処理へ
                    rtn = True
                End If
            End If
            Return rtn
        Catch ex As Exception
            rtn = True
            Throw
        End Try
    End Function
#End Region

    Private Sub frmGraph_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        Try
            ' This measures the screen containing the form, not the form itself. Both branches set
            ' the same 1251x687 size, and below 1280 pixels the tab control stays fixed with
            ' scrolling enabled.
            If System.Windows.Forms.Screen.GetBounds(CType(Me, Control)).Width < 1280 Then
                TabControl1.Anchor = CType((AnchorStyles.Top Or AnchorStyles.Left), AnchorStyles)
                TabControl1.Height = 687
                TabControl1.Width = 1251
                Me.AutoScroll = True
            Else
                TabControl1.Anchor = CType((AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
                TabControl1.Height = 687
                TabControl1.Width = 1251
                Me.AutoScroll = False
            End If
        Catch ex As Exception
            ' Layout errors are shown to the user instead of being propagated out of the resize
            ' event.
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
