' Keeps two matching sets of option checkboxes consistent with each other and with the detail
' grid, and builds Excel and printed output from them. One set is the Grh set and the other
' carries the Setei suffix. The IV and PV handlers decide which companion boxes are checked and
' visible, and every handler marks the settings for saving through SelSaveSettingFlgSet.
' CheckBoxCopy mirrors one set into the other while bChkBoxEventMsk is True, so the linkage and
' detail refresh do not re-run partway through a copy. The detail display and status text flow
' from chkKisoTokuseiSyosaiChg into KizyunCalErrMsg, which also colours GridSyousai cells from a
' bit mask. Printing runs graphPrintExe and then pd_PrintPage once per page, counted in
' iCurrentPage. Page one is built from cells whose ByRef X/Y positions advance as each one is
' drawn, using the margins, fonts, brushes and alignment arrays that pd_PrintInitialize sets.
Imports System.Drawing.Printing
Partial Public Class frmGraph
    Inherits Form

    ''' <summary>
    ''' 機能      :IV特性チェックボックス(一体)チェックイベント
    '''
    ''' 返り値    :なし
    '''
    ''' 機能説明  :なし
    '''
    ''' 備考      :なし
    ''' </summary>
    ''' <param name="sender">呼び出し元</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub chkIVTokuseiSetei_CheckedChanged(sender As Object, e As EventArgs) Handles chkIVTokuseiSetei.CheckedChanged
        ' Errors raised by this handler's own statements are shown in a message box and the
        ' handler ends, so SelSaveSettingFlgSet is skipped when any linked assignment throws.
        Try
            '一括チェックボックス連動用フラグ
            If bChkBoxEventMsk = False Then
                ' While CheckBoxCopy is copying values the mask is True and only the save flag is
                ' set. Otherwise each assignment that changes a box's value raises that box's
                ' CheckedChanged, and chkKihonDataSetei_CheckedChanged then recomputes the detail
                ' display.
                If chkIVTokuseiSetei.Checked = True Then
                    chkKihonDataSetei.Checked = True 'IV特性チェック時、基本データもチェック
                    chkKisoTokuseiSetei.Checked = False '基礎特性は非表示時チェックはずす
                    chkKihonDataSetei.Visible = True '基本データチェックボックス表示
                    chkKisoTokuseiSetei.Visible = True '基礎特性チェックボックス表示
                    ' Example: PV is already on and IV is turned on. Basic data ends checked but
                    ' hidden, and basic characteristics ends unchecked and hidden. This is the
                    ' same state the Setei PV handler leaves when IV is on.
                    If chkPVTokuseiSetei.Checked = True Then
                        chkKihonDataSetei.Visible = False '基本データチェックボックス非表示
                        chkKisoTokuseiSetei.Visible = False '基礎特性チェックボックス非表示
                    End If
                Else
                    ' Unchecking IV clears and hides both companions whatever PV's state is. The
                    ' change to basic data runs its own handler, which refreshes the detail
                    ' display.
                    chkKihonDataSetei.Checked = False 'IV特性チェック解除時、基本データもチェック解除
                    chkKisoTokuseiSetei.Checked = False '基礎特性は非表示時チェックはずす
                    chkKihonDataSetei.Visible = False '基本データチェックボックス非表示
                    chkKisoTokuseiSetei.Visible = False '基礎特性チェックボックス非表示
                End If
            End If
            'スライダーの値保持フラグ＝True
            SelSaveSettingFlgSet(True)
        Catch ex As Exception
            MessageBox.Show(ex.Message(), "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' 機能      :PV特性チェックボックス(一体)チェックイベント
    '''
    ''' 返り値    :なし
    '''
    ''' 機能説明  :なし
    '''
    ''' 備考      :なし
    ''' </summary>
    ''' <param name="sender">呼び出し元</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub chkPVTokusei_CheckedChanged(sender As Object, e As EventArgs) Handles chkPVTokusei.CheckedChanged
        ' Same linkage as the Setei PV handler, applied to the Grh boxes. Checking PV clears and
        ' hides basic data and basic characteristics. Unchecking PV shows both again, with basic
        ' data checked.
        Try
            '一括チェックボックス連動用フラグ
            If bChkBoxEventMsk = False Then
                If chkPVTokusei.Checked = True Then
                    chkKihonData.Checked = False 'PV特性チェック時、基本データチェック解除
                    chkKisoTokusei.Checked = False '基礎特性は非表示時チェックはずす
                    chkKihonData.Visible = False '基本データチェックボックス非表示
                    chkKisoTokusei.Visible = False '基礎特性チェックボックス非表示
                    ' Example: IV is on and PV is then checked. Basic data goes False and then
                    ' back to True, raising its CheckedChanged twice, so an IV plus PV combination
                    ' keeps basic data checked although it is hidden.
                    If chkIVTokusei.Checked = True Then
                        chkKihonData.Checked = True 'IV特性チェックされていたらチェック
                    End If
                Else
                    ' Unchecking PV checks basic data even when IV is off. The IV handler behaves
                    ' differently: it clears basic data when IV goes off.
                    chkKihonData.Checked = True 'PV特性チェック解除時、基本データをチェック
                    chkKisoTokusei.Checked = False '基礎特性は非表示時チェックはずす
                    chkKihonData.Visible = True '基本データチェックボックス表示
                    chkKisoTokusei.Visible = True '基礎特性チェックボックス表示
                End If
            End If
            'スライダーの値保持フラグ＝True
            SelSaveSettingFlgSet(True)
        Catch ex As Exception
            MessageBox.Show(ex.Message(), "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' 機能      :PV特性チェックボックス(設定)チェックイベント
    '''
    ''' 返り値    :なし
    '''
    ''' 機能説明  :なし
    '''
    ''' 備考      :なし
    ''' </summary>
    ''' <param name="sender">呼び出し元</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub chkPVTokuseiSetei_CheckedChanged(sender As Object, e As EventArgs) Handles chkPVTokuseiSetei.CheckedChanged
        ' Mirrors chkPVTokusei_CheckedChanged on the Setei boxes. Here each change to
        ' chkKihonDataSetei also runs chkKisoTokuseiSyosaiChg(False) through that box's handler,
        ' so the detail display and lblMsg follow every step.
        Try
            '一括チェックボックス連動用フラグ
            If bChkBoxEventMsk = False Then
                If chkPVTokuseiSetei.Checked = True Then
                    chkKihonDataSetei.Checked = False 'PV特性チェック時、基本データチェック解除
                    chkKisoTokuseiSetei.Checked = False '基礎特性は非表示時チェックはずす
                    chkKihonDataSetei.Visible = False '基本データチェックボックス非表示
                    chkKisoTokuseiSetei.Visible = False '基礎特性チェックボックス非表示
                    ' With IV on, basic data is set False and then True, so its handler runs twice
                    ' and the detail display is recomputed each time. The final state has basic
                    ' data checked and hidden.
                    If chkIVTokuseiSetei.Checked = True Then
                        chkKihonDataSetei.Checked = True 'IV特性チェックされていたらチェック
                    End If
                Else
                    ' Unchecking PV checks basic data and clears basic characteristics. By the
                    ' Setei rule in chkKisoTokuseiSyosaiChg, that leaves the details hidden.
                    chkKihonDataSetei.Checked = True 'PV特性チェック解除時、基本データをチェック
                    chkKisoTokuseiSetei.Checked = False '基礎特性は非表示時チェックはずす
                    chkKihonDataSetei.Visible = True '基本データチェックボックス表示
                    chkKisoTokuseiSetei.Visible = True '基礎特性チェックボックス表示
                End If
            End If
            'スライダーの値保持フラグ＝True
            SelSaveSettingFlgSet(True)
        Catch ex As Exception
            MessageBox.Show(ex.Message(), "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' 機能      :基礎特性チェックボックス(一体)チェックイベント
    '''
    ''' 返り値    :なし
    '''
    ''' 機能説明  :なし
    '''
    ''' 備考      :なし
    ''' </summary>
    ''' <param name="sender">呼び出し元</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub chkKisoTokusei_CheckedChanged(sender As Object, e As EventArgs) Handles chkKisoTokusei.CheckedChanged
        ' Toggling the Grh basic-characteristics box only flags the settings for saving. It does
        ' not refresh the detail display or the chart message from here.
        Try
            'スライダーの値保持フラグ＝True
            SelSaveSettingFlgSet(True)
        Catch ex As Exception
            MessageBox.Show(ex.Message(), "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' 機能      :基礎特性チェックボックス(設定)クリックイベント
    '''
    ''' 返り値    :なし
    '''
    ''' 機能説明  :なし
    '''
    ''' 備考      :なし
    ''' </summary>
    ''' <param name="sender">呼び出し元</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub chkKisoTokuseiSetei_CheckedChanged(sender As Object, e As EventArgs) Handles chkKisoTokuseiSetei.CheckedChanged
        ' The Setei rule shows the details only when basic characteristics is checked and basic
        ' data is not. Any change to either box therefore re-evaluates that rule.
        Try
            '詳細条件表示非表示処理(設定)
            chkKisoTokuseiSyosaiChg(False)
            'スライダーの値保持フラグ＝True
            SelSaveSettingFlgSet(True)
        Catch ex As Exception
            MessageBox.Show(ex.Message(), "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' 機能      :基本データチェックボックス(一体)クリックイベント
    '''
    ''' 返り値    :なし
    '''
    ''' 機能説明  :なし
    '''
    ''' 備考      :なし
    ''' </summary>
    ''' <param name="sender">呼び出し元</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub chkKihonData_CheckedChanged(sender As Object, e As EventArgs) Handles chkKihonData.CheckedChanged
        ' The Grh basic-data box has no display side effect here; it only flags the settings for
        ' saving.
        Try
            'スライダーの値保持フラグ＝True
            SelSaveSettingFlgSet(True)
        Catch ex As Exception
            MessageBox.Show(ex.Message(), "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' 機能      :基本データチェックボックス(設定)クリックイベント
    '''
    ''' 返り値    :なし
    '''
    ''' 機能説明  :なし
    '''
    ''' 備考      :なし
    ''' </summary>
    ''' <param name="sender">呼び出し元</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub chkKihonDataSetei_CheckedChanged(sender As Object, e As EventArgs) Handles chkKihonDataSetei.CheckedChanged
        ' Basic data is the second term of the Setei condition (Kiso And Not Kihon), so toggling
        ' it can show or hide the details and changes the lblMsg text.
        Try
            '詳細条件表示非表示処理(設定)
            chkKisoTokuseiSyosaiChg(False)
            'スライダーの値保持フラグ＝True
            SelSaveSettingFlgSet(True)
        Catch ex As Exception
            MessageBox.Show(ex.Message(), "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' 機能      :基礎特性予測チェックボックス表示非表示処理
    '''
    ''' 返り値    :なし
    '''
    ''' 機能説明  :Grhタブ、設定タブ時の表示を実施
    '''
    ''' 備考      :なし
    ''' </summary>
    ''' <param name="bGrh">呼び出し元</param>
    ''' <remarks></remarks>
    Private Sub chkKisoTokuseiSyosaiChg(bGrh As Boolean)
        Try
            ' Nothing happens while bChkBoxEventMsk is True, which lets CheckBoxCopy set states
            ' without redrawing the details. bGrh selects which checkbox set drives DispSyousai
            ' and which label receives the message.
            If bChkBoxEventMsk = False Then
                If bGrh = True Then
                    ' On the Grh side the basic-characteristics box alone decides the outcome, and
                    ' the message goes to lblMsgChart. The form field iKizunCalCmp is passed as
                    ' the calculation result.
                    DispSyousai(chkKisoTokusei.Checked)
                    'エラーメッセージ設定
                    KizyunCalErrMsg(chkKisoTokusei.Checked, lblMsgChart, iKizunCalCmp)
                Else
                    ' Setei example: Kiso True and Kihon True gives False. The details are hidden
                    ' and KizyunCalErrMsg takes its unchecked path, which resets the grid colours.
                    DispSyousai(chkKisoTokuseiSetei.Checked And Not chkKihonDataSetei.Checked)
                    'エラーメッセージ設定
                    If iKizunCalCmp = 2 Then
                        KizyunCalErrMsg(chkKisoTokuseiSetei.Checked And Not chkKihonDataSetei.Checked, lblMsg, iKizunCalCmp)
                    Else
                        KizyunCalErrMsg(chkKisoTokuseiSetei.Checked And Not chkKihonDataSetei.Checked, lblMsg, iKizunCalCmp)
                    End If

                End If
            End If
        Catch ex As Exception
            ' Errors are rethrown to the calling CheckedChanged handler, which reports them in its
            ' message box.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' 機能      :タブ別設定チェックボックスコピー
    '''
    ''' 返り値    :なし
    '''
    ''' 機能説明  :各チェックボックスの値設定と表示非表示切り替え
    '''
    ''' 備考      :bDist=Falseの時Grh->設定へコピー
    '''            bDist=trueの時は設定->Grhへコピー
    ''' </summary>
    ''' <param name="bDist">コピー先</param>
    ''' <remarks></remarks>
    Private Sub CheckBoxCopy(bDist As Boolean)
        Try
            ' bDist False copies Setei into Grh, and True copies Grh into Setei. Checked states
            ' are copied with the mask set, so the target boxes' handlers skip the IV/PV linkage
            ' and the detail refresh, but they still call SelSaveSettingFlgSet.
            If bDist = False Then
                'チェックボックスのコピー
                bChkBoxEventMsk = True
                ' The mask is cleared only after all four assignments, so no handler sees a
                ' half-copied set and applies the linkage to it.
                chkIVTokusei.Checked = chkIVTokuseiSetei.Checked 'IV特性リンク
                chkPVTokusei.Checked = chkPVTokuseiSetei.Checked 'PV特性リンク
                chkKihonData.Checked = chkKihonDataSetei.Checked 'キホン表示
                chkKisoTokusei.Checked = chkKisoTokuseiSetei.Checked '姿勢予測表示
                bChkBoxEventMsk = False
                '表示非表示のコピー
                chkIVTokusei.Visible = chkIVTokuseiSetei.Visible
                chkPVTokusei.Visible = chkPVTokuseiSetei.Visible
                chkKihonData.Visible = chkKihonDataSetei.Visible
                chkKisoTokusei.Visible = chkKisoTokuseiSetei.Visible
                lblSaidaiHiritu.Visible = lblSaidaiHirituSetei.Visible
                lblSaidaiHirituMidasi.Visible = lblSaidaiHirituMidasiSetei.Visible
                lblSaidaiHirituTani.Visible = lblSaidaiHirituTaniSetei.Visible
            Else
                '逆のコピー
                bChkBoxEventMsk = True
                ' Reverse direction (Grh into Setei), with the same masking and the same order of
                ' checked states before visibility.
                chkIVTokuseiSetei.Checked = chkIVTokusei.Checked 'IV
                chkPVTokuseiSetei.Checked = chkPVTokusei.Checked 'PV
                chkKihonDataSetei.Checked = chkKihonData.Checked 'キホン
                chkKisoTokuseiSetei.Checked = chkKisoTokusei.Checked '姿勢予測
                bChkBoxEventMsk = False
                '表示非表示
                chkIVTokuseiSetei.Visible = chkIVTokusei.Visible
                chkPVTokuseiSetei.Visible = chkPVTokusei.Visible
                chkKihonDataSetei.Visible = chkKihonData.Visible
                chkKisoTokuseiSetei.Visible = chkKisoTokusei.Visible
                lblSaidaiHirituSetei.Visible = lblSaidaiHiritu.Visible
                lblSaidaiHirituMidasiSetei.Visible = lblSaidaiHirituMidasi.Visible
                lblSaidaiHirituTaniSetei.Visible = lblSaidaiHirituTani.Visible
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' 機能      :基礎特性No表示のエラー情報ON/OFF
    '''
    ''' 返り値    :なし
    '''
    ''' 機能説明  :なし
    '''
    ''' 備考      :なし
    ''' </summary>
    ''' <param name="checkBoxVal">チェックBOX</param>
    ''' <param name="lMsgLbl">メッセージ位置(設定 Or Grh)</param>
    ''' <param name="iKizunCalCmp">基準算結果</param>
    ''' <remarks></remarks>
    Private Sub KizyunCalErrMsg(checkBoxVal As Boolean, lMsgLbl As Label, iKizunCalCmp As Integer)
        Try
            'チェック有の場合
            If checkBoxVal = True Then
                ' The message is chosen by the target label's Name. Only "lblMsg" (Setei) and
                ' "lblMsgChart" (Grh) are handled; any other name changes nothing. The
                ' iKizunCalCmp parameter, not the form field of that name, selects the case.
                If lMsgLbl.Name = "lblMsg" Then
                    ' Cases for lblMsg: 0 gives info text 534; 1 gives error 571 with 536
                    ' appended, plus red marks in the grid; 2 gives error 571 alone; any other
                    ' value gives info 534.
                    If iKizunCalCmp = 0 Then
                        'メッセージの出力
                        MsgOut(lMsgLbl, "INFO", CType(clsLanguage.LanguageItemList.Item(534), String))
                    ElseIf iKizunCalCmp = 1 Then
                        '補正データの場合、補正出来なかったセルを赤表示
                        For I As Integer = 0 To GridSyousai.RowCount - 1
                            Dim iMsk As Integer
                            ' Column 12 holds the row's mask as text. Integer.Parse throws on a
                            ' Nothing, empty or non-numeric value, and the exception goes up to
                            ' the calling handler. Example: "3" sets both bits, so columns 10 and
                            ' 15 turn red. "2" reddens only column 15 and sets column 10 back to
                            ' the control text colour.
                            iMsk = Integer.Parse(CType(GridSyousai.Rows(I).Cells(12).Value, String))
                            ' Bit &H1 marks column 10 and bit &H2 marks column 15. The two bits
                            ' are tested independently, and each cell is explicitly reset when its
                            ' bit is clear, so colours from an earlier run do not linger.
                            If (iMsk And &H1) <> 0 Then
                                '赤表示
                                GridSyousai.Rows(I).Cells(10).Style.ForeColor = Color.Red
                                ' SelectionForeColor is set as well, so the red stays visible
                                ' while the row is selected.
                                GridSyousai.Rows(I).Cells(10).Style.SelectionForeColor = Color.Red
                            Else
                                '黒表示
                                GridSyousai.Rows(I).Cells(10).Style.ForeColor = SystemColors.ControlText
                                GridSyousai.Rows(I).Cells(10).Style.SelectionForeColor = SystemColors.ControlText
                            End If
                            If (iMsk And &H2) <> 0 Then
                                '赤表示
                                GridSyousai.Rows(I).Cells(15).Style.ForeColor = Color.Red
                                GridSyousai.Rows(I).Cells(15).Style.SelectionForeColor = Color.Red
                            Else
                                '黒表示
                                GridSyousai.Rows(I).Cells(15).Style.ForeColor = SystemColors.ControlText
                                GridSyousai.Rows(I).Cells(15).Style.SelectionForeColor = SystemColors.ControlText
                            End If
                        Next
                        'メッセージの出力
                        MsgOut(lMsgLbl, "ERR", CType(clsLanguage.LanguageItemList.Item(571) + " " + clsLanguage.LanguageItemList.Item(536), String))
                    ElseIf iKizunCalCmp = 2 Then
                        'メッセージの出力
                        MsgOut(lMsgLbl, "ERR", CType(clsLanguage.LanguageItemList.Item(571), String))
                    Else
                        'メッセージの出力
                        MsgOut(lMsgLbl, "INFO", CType(clsLanguage.LanguageItemList.Item(534), String))
                    End If
                ElseIf lMsgLbl.Name = "lblMsgChart" Then
                    ' For the chart label, case 0 uses text 535. Cases 1 and 2 give error 571
                    ' without the grid colouring or the 536 suffix.
                    If iKizunCalCmp = 0 Then
                        'メッセージの出力
                        MsgOut(lMsgLbl, "INFO", CType(clsLanguage.LanguageItemList.Item(535), String))
                    ElseIf iKizunCalCmp = 1 Then
                        'メッセージの出力
                        MsgOut(lMsgLbl, "ERR", CType(clsLanguage.LanguageItemList.Item(571), String))
                    ElseIf iKizunCalCmp = 2 Then
                        'メッセージの出力
                        MsgOut(lMsgLbl, "ERR", CType(clsLanguage.LanguageItemList.Item(571), String))
                    Else
                        'メッセージの出力
                        MsgOut(lMsgLbl, "INFO", CType(clsLanguage.LanguageItemList.Item(534), String))
                    End If
                End If
            Else
                'チェック無しの場合
                If lMsgLbl.Name = "lblMsg" Then
                    'セルの色を戻す
                    For I As Integer = 0 To GridSyousai.RowCount - 1
                        'Grid詳細の、結果量で色を再度変更
                        GridSyousai.Rows(I).Cells(10).Style.ForeColor = SystemColors.ControlText
                        ' Unchecking returns both marked columns to the control text colour on
                        ' every row, undoing the red marks from case 1. The info message then
                        ' replaces any error.
                        GridSyousai.Rows(I).Cells(10).Style.SelectionForeColor = SystemColors.ControlText
                        GridSyousai.Rows(I).Cells(15).Style.ForeColor = SystemColors.ControlText
                        GridSyousai.Rows(I).Cells(15).Style.SelectionForeColor = SystemColors.ControlText
                    Next
                    'メッセージの出力
                    MsgOut(lMsgLbl, "INFO", CType(clsLanguage.LanguageItemList.Item(534), String))
                ElseIf lMsgLbl.Name = "lblMsgChart" Then
                    'メッセージの出力
                    MsgOut(lMsgLbl, "INFO", CType(clsLanguage.LanguageItemList.Item(534), String))
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' 機能      :BTypeデータExcel出力(設定)クリックイベント
    '''
    ''' 返り値    :なし
    '''
    ''' 機能説明  :なし
    '''
    ''' 備考      :なし
    ''' </summary>
    ''' <param name="sender">呼び出し元</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        Dim clsIoOut As New clsExcelOut
        Try
            ' The Setei checkbox states choose what is exported. A new clsExcelOut is created per
            ' click and initialized before ExcelOutSub runs.
            clsIoOut.ChartExcelOutInitialize()
            'Excelにテーブルを出力
            clsIoOut.ExcelOutSub(GridKihonData, GridSyousai, chkIVTokuseiSetei.Checked, chkPVTokuseiSetei.Checked, chkKisoTokuseiSetei.Checked, chkKihonDataSetei.Checked, csvKihon, clsGra)
            clsIoOut = Nothing
        Catch ex As Exception
            clsIoOut = Nothing
            ' A failure in either initialization or export is reported here and ends the click.
            MessageBox.Show(ex.Message(), "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' 機能      :BTypeデータExcel出力(Grh)クリックイベント
    '''
    ''' 返り値    :なし
    '''
    ''' 機能説明  :なし
    '''
    ''' 備考      :なし
    ''' </summary>
    ''' <param name="sender">呼び出し元</param>
    ''' <param name="e">イベント</param>
    ''' <remarks></remarks>
    Private Sub btnPrintGrh_Click(sender As Object, e As EventArgs) Handles btnPrintGrh.Click
        Dim clsIoOut As New clsExcelOut
        Try
            ' Same export as btnPrint_Click, driven by the Grh checkbox states. Both grids,
            ' csvKihon and clsGra are shared by the two buttons.
            clsIoOut.ChartExcelOutInitialize()
            'Excelにテーブルを出力
            clsIoOut.ExcelOutSub(GridKihonData, GridSyousai, chkIVTokusei.Checked, chkPVTokusei.Checked, chkKisoTokusei.Checked, chkKihonData.Checked, csvKihon, clsGra)
            clsIoOut = Nothing
        Catch ex As Exception
            clsIoOut = Nothing
            MessageBox.Show(ex.Message(), "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' 機能      :グラフ印刷実行
    '''
    ''' 返り値    :なし
    '''
    ''' 機能説明  :PrintDocument生成、印刷ページ設計定義を取得して印刷実行
    '''
    ''' 備考      :なし
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub graphPrintExe()
        Try
            ' A new PrintDocument is built on each call, with pd_PrintPage as its page handler.
            ' Pages are counted in the form field iCurrentPage.
            Dim pd As New PrintDocument
            AddHandler pd.PrintPage, AddressOf Me.pd_PrintPage

            Dim ps As PaperSize
            ' The printer chosen in this dialog supplies the list of paper sizes searched below.
            Dim prt As New PrintDialog

            '用紙を横にする
            pd.DefaultPageSettings.Landscape = True
            ' A4 is selected when the dialog's printer lists it, and the page stays landscape.
            For Each ps In prt.PrinterSettings.PaperSizes
                ' Only the first entry whose Kind is A4 is taken. Without one, the printer's
                ' default size stays in use.
                If ps.Kind = PaperKind.A4 Then
                    pd.DefaultPageSettings.PaperSize = ps
                    pd.DefaultPageSettings.Landscape = True
                    Exit For
                End If
            Next
            '印刷するドキュメントを指定
            prt.Document = pd
            '印刷ダイアログを表示する
            If (prt.ShowDialog = System.Windows.Forms.DialogResult.OK) Then
                ' The counter is reset just before Print because pd_PrintPage increments first and
                ' expects 1 on the first page. A cancelled dialog prints nothing and leaves the
                ' counter as it was.
                iCurrentPage = 0
                '印刷
                pd.Print()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' 機能      :グラフ印刷ページ印刷実行
    '''
    ''' 返り値    :なし
    '''
    ''' 機能説明  :iCurrentPageの値で設定ページ印刷かグラフページ印刷が決まる
    '''
    ''' 備考      :なし
    ''' </summary>
    ''' <param name="sender">呼び出し元</param>
    ''' <param name="ev">プリントページイベント情報</param>
    ''' <remarks></remarks>
    Private Sub pd_PrintPage(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        ' Each call advances iCurrentPage. A count of 1 draws the settings page and requests
        ' another page; 2 draws the graph page and ends the job. Any other count draws nothing and
        ' leaves HasMorePages at its default False. If page 1 throws, HasMorePages stays False, so
        ' the job ends after that page and the error is shown.
        Try
            '印刷するページ数をカウントアップ
            iCurrentPage += 1
            '設定ページ印刷
            If iCurrentPage = 1 Then
                '設定ページ印刷処理呼び出し
                pd_PrintSetteiPage(ev.Graphics)
                'まだ印刷するページがあると設定
                ev.HasMorePages = True
                'グラフページ印刷
            ElseIf iCurrentPage = 2 Then
                'グラフページ印刷処理呼び出し
                pd_PrintGraphPage(ev.Graphics)
                '終了ページ
                ev.HasMorePages = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message(), "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' 機能      :印刷プレビューのデータ定義
    '''
    ''' 返り値    :なし
    '''
    ''' 機能説明  :なし
    '''
    ''' 備考      :なし
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub pd_PrintInitialize()
        Try
            ' Sets the shared print layout: 50-unit margins and one font, size and colour for all
            ' text. It also sets the header, cell and comparison brushes and a 1-unit black border
            ' pen. Row heights stay 0 until pd_PrintSetteiPage measures the grid.
            XMrg = 50                                           '印刷時左マージン
            YMrg = 50                                           '印刷時上マージン
            OneRowHigh = 0                                      '印刷時テーブル1行の高さ
            OneKouHigh = 0                                      '印刷時説明文1行の高さ
            sComFontType = "ＭＳ Ｐゴシック"              '印刷時共通フォント名
            iComFontSize = 9                                '印刷時フォントサイズ
            iComFontColor = Brushes.Black                   '印刷時共通フォント色
            bComHeaderColor = Brushes.Gold                  '印刷時テーブルヘッダ背景色
            bComCellColor = Brushes.White                   '印刷時テーブルセル背景色
            bHikCellColor = Brushes.LightBlue               '比較実施条件背景色
            pComCellLnCor = New Pen(Color.Black, 1.0F)      '印刷時共通セル線色
            '-----------基本データ-----------
            '印刷位置初期化
            iDrawPosKihon(0) = 0
            ' Every alignment entry is 0, which pd_PrintSetteiCellSet treats as left (Near).
            ' pd_PrintSetteiGridSet reads iDrawPos(column index) for each visible column, so each
            ' array needs an entry for every visible column. Entries 0–19 are set for basic data
            ' and 0–15 for the details.
            iDrawPosKihon(1) = 0
            iDrawPosKihon(2) = 0
            iDrawPosKihon(3) = 0
            iDrawPosKihon(4) = 0
            iDrawPosKihon(5) = 0
            iDrawPosKihon(6) = 0
            iDrawPosKihon(7) = 0
            iDrawPosKihon(8) = 0
            iDrawPosKihon(9) = 0
            iDrawPosKihon(10) = 0 '隠し列含む為一旦全列設定
            iDrawPosKihon(11) = 0
            For i As Integer = 12 To 19
                iDrawPosKihon(i) = 0 '隠し列含む為一旦全列設定
            Next
            '-----------詳細-----------
            '印刷位置設定(全セルが左寄せなのでとりあえず0)
            iDrawPosSyosai(0) = 0
            iDrawPosSyosai(1) = 0
            iDrawPosSyosai(2) = 0
            iDrawPosSyosai(3) = 0
            iDrawPosSyosai(4) = 0
            iDrawPosSyosai(5) = 0
            iDrawPosSyosai(6) = 0
            iDrawPosSyosai(7) = 0
            iDrawPosSyosai(8) = 0
            iDrawPosSyosai(9) = 0
            iDrawPosSyosai(10) = 0
            For i As Integer = 11 To 15
                iDrawPosSyosai(i) = 0
            Next
            '初期化
            iCurrentPage = 0
            myRec = New Rectangle(10, 30, 1150, 800)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' 機能      :設定ページ印刷処理
    '''
    ''' 返り値    :なし
    '''
    ''' 機能説明  :設定ページで表示を行う項目を個別のサブルーチンとして設定ページ印刷用のデータをセット
    '''
    ''' 備考      :なし
    ''' </summary>
    ''' <param name="gGra">グラフィック情報</param>
    ''' <remarks></remarks>
    Private Sub pd_PrintSetteiPage(ByVal gGra As Graphics)
        ' Both row heights come from the first basic-data row, so that grid needs at least one row
        ' or Rows(0) throws. Example: a 22-unit row gives OneRowHigh 17 and OneKouHigh 33. A
        ' 25-unit row gives CInt(37.5) = 38, because CInt rounds halves to even.
        Try
            '初期設定
            OneRowHigh = GridKihonData.Rows(0).Height - 5 '1行の高さを基本データテーブルから取得
            OneKouHigh = CInt(GridKihonData.Rows(0).Height * 1.5) '文字の行間高さを基本データテーブルから取得
            ' Both positions are passed ByRef through each section, so each section starts where
            ' the previous one stopped: customer row, option table, basic-data grid, then detail
            ' grid.
            Dim iNXpos As Integer = XMrg
            ' The basic-data grid compares column 19 with "1" to pick each row's background and
            ' prints columns 2 to 5 as ○/-. The detail grid compares column 11 and passes 99, 99,
            ' which turns the checkbox conversion off.
            Dim iNYpos As Integer = YMrg
            '1顧客情報-----------------------------------------
            pd_PrintSetteiKokyakuSet(iNXpos, iNYpos, gGra)
            '2特性区分-----------------------------------------
            pd_PrintSetteiTokuseiSet(iNXpos, iNYpos, gGra)
            '3基本設定データDataGridView-----------------------
            pd_PrintSetteiGridSet(GridKihonData, lblKihonData.Text, iNXpos, iNYpos, "1", 19, 2, 5, iDrawPosKihon, gGra)
            '4その他、特性データDataGridView-------------------
            pd_PrintSetteiGridSet(GridSyousai, lblSyousai.Text, iNXpos, iNYpos, "1", 11, 99, 99, iDrawPosSyosai, gGra)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' 機能      :1顧客情報セット
    '''
    ''' 返り値    :なし
    '''
    ''' 機能説明  :1顧客情報を表示する座標にグラフィック情報を設定する
    '''
    ''' 備考      :なし
    ''' </summary>
    ''' <param name="iXpos">X座標</param>
    ''' <param name="iYpos">Y座標</param>
    ''' <param name="gGraKo">グラフィック情報</param>
    ''' <remarks></remarks>
    Private Sub pd_PrintSetteiKokyakuSet(ByRef iXpos As Integer, ByRef iYpos As Integer, ByVal gGraKo As Graphics)
        Try
            ' Draws a 60-wide heading cell and then a 400-wide value cell on the same row. Each
            ' call moves iXpos right by its width and leaves iYpos unchanged. The font size
            ' travels as text and is converted back to Single when the font is created.
            pd_PrintSetteiCellSet(lblKokyakuName.Text, iXpos, iYpos, 60, OneRowHigh, bComHeaderColor, sComFontType, CType(iComFontSize, String), iComFontColor, pComCellLnCor, 0, gGraKo)
            pd_PrintSetteiCellSet(txtKokyakuName.Text, iXpos, iYpos, 400, OneRowHigh, bComCellColor, sComFontType, CType(iComFontSize, String), iComFontColor, pComCellLnCor, 0, gGraKo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' 機能      :2特性区分セット
    '''
    ''' 返り値    :なし
    '''
    ''' 機能説明  :2特性区分を表示する座標にグラフィック情報を設定する
    '''
    ''' 備考      :なし
    ''' </summary>
    ''' <param name="iXpos">X座標</param>
    ''' <param name="iYpos">Y座標</param>
    ''' <param name="gGraTo">グラフィック情報</param>
    ''' <remarks></remarks>
    Private Sub pd_PrintSetteiTokuseiSet(ByRef iXpos As Integer, ByRef iYpos As Integer, ByVal gGraTo As Graphics)
        Try
            Dim iCellW1 As Integer = 80     '(印刷用)特性設定幅
            Dim iCellW2 As Integer = 100     '(印刷用)基礎特性幅
            Dim iCellW3 As Integer = 160     '(印刷用)最大比率幅
            ' The array order fixes the column order. Index 3 (basic characteristics) gets the
            ' 100-wide cell, and the other three get 80.
            Dim chk_Box() As CheckBox = {chkIVTokuseiSetei, chkPVTokuseiSetei, chkKihonDataSetei, chkKisoTokuseiSetei}
            ' The table is indented 50 from the caller's X and has two rows: captions with the
            ' max-ratio heading, then ○/- marks with the ratio. The widths 80×3 + 100 + 160 total
            ' 500, so both rows end at iXstart + 500.
            Dim iXstart As Integer = iXpos + 50
            iXpos = iXstart
            For i As Integer = 0 To 2 'IV特性～基本データまで
                pd_PrintSetteiCellSet(chk_Box(i).Text, iXpos, iYpos, iCellW1, OneRowHigh, bComHeaderColor, sComFontType, CType(iComFontSize, String), iComFontColor, pComCellLnCor, 0, gGraTo)
            Next
            pd_PrintSetteiCellSet(chk_Box(3).Text, iXpos, iYpos, iCellW2, OneRowHigh, bComHeaderColor, sComFontType, CType(iComFontSize, String), iComFontColor, pComCellLnCor, 0, gGraTo)
            pd_PrintSetteiCellSet(lblSaidaiHirituMidasiSetei.Text, iXpos, iYpos, iCellW3, OneRowHigh, bComHeaderColor, sComFontType, CType(iComFontSize, String), iComFontColor, pComCellLnCor, 0, gGraTo)
            '改行した次の行の座標へ移動
            iYpos = iYpos + OneRowHigh
            ' iYpos is left at the top of the value row. The next grid section adds OneKouHigh
            ' before drawing its title.
            iXpos = iXstart
            For i As Integer = 0 To 2
                pd_PrintSetteiCellSet(pd_PS_ChkboxDispChg(chk_Box(i).Checked), iXpos, iYpos, iCellW1, OneRowHigh, bComCellColor, sComFontType, CType(iComFontSize, String), iComFontColor, pComCellLnCor, 0, gGraTo)
            Next
            pd_PrintSetteiCellSet(pd_PS_ChkboxDispChg(chk_Box(3).Checked), iXpos, iYpos, iCellW2, OneRowHigh, bComCellColor, sComFontType, CType(iComFontSize, String), iComFontColor, pComCellLnCor, 0, gGraTo)
            ' The ratio label's text is printed as it stands with "%" appended; it is not
            ' converted to a number.
            pd_PrintSetteiCellSet(lblSaidaiHirituSetei.Text & "%", iXpos, iYpos, iCellW3, OneRowHigh, bComCellColor, sComFontType, CType(iComFontSize, String), iComFontColor, pComCellLnCor, 0, gGraTo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' 機能      :3基本データ.4その他特性データグリッド情報セット
    '''
    ''' 返り値    :なし
    '''
    ''' 機能説明  :3基本データ.及び4その他特性データグリッド情報を
    '''            表示する座標にグラフィック情報を設定する
    '''
    ''' 備考      :なし
    ''' </summary>
    ''' <param name="GridData">セット対象DataGridView</param>
    ''' <param name="sDispTopStr">DataGridView上部表示文字列</param>
    ''' <param name="iXpos">X座標</param>
    ''' <param name="iYpos">Y座標</param>
    ''' <param name="sDiffVal">比較文字列</param>
    ''' <param name="sDiffCell">DataGridView列番号</param>
    ''' <param name="iChkBoxS">チェックボックス開始番号</param>
    ''' <param name="iChkBoxE">チェックボックス終了番号</param>
    ''' <param name="iDrawPos">表示位置</param>
    ''' <param name="gGraGrid">グラフィック情報</param>
    ''' <remarks></remarks>
    Private Sub pd_PrintSetteiGridSet(ByVal GridData As DataGridView, ByVal sDispTopStr As String, ByRef iXpos As Integer, ByRef iYpos As Integer,
                                      ByVal sDiffVal As String, ByVal sDiffCell As Integer, ByVal iChkBoxS As Integer, ByVal iChkBoxE As Integer,
                                      ByRef iDrawPos() As Integer, ByVal gGraGrid As Graphics)
        Try
            Dim sWriteStr As String = ""
            Dim iWriteStrW As Integer = 0
            Dim sWriteStrTemp As String = ""
            Dim iWriteStrWTemp As Integer = 0
            Dim cCorllTemp As Brush = bComCellColor
            ' Every printed cell is the column's screen width plus this margin. Example: a 70-wide
            ' column prints 100 wide, in the header and in each data row alike.
            Dim iDiff As Integer = 30 'DataGridViewの幅とセル幅の差(DataGridView幅*0.03)
            '表示列数取得(例外3つ目は表示10エラーメッセージ)
            '行見出し
            '   開始座標更新
            iYpos = iYpos + OneKouHigh
            ' The title is drawn as plain text in 【】 brackets, without a cell, one OneKouHigh
            ' below where the previous section left iYpos.
            iXpos = XMrg
            Using fnt As New Font(sComFontType, iComFontSize)
                gGraGrid.DrawString("【" + sDispTopStr + "】", fnt, iComFontColor, iXpos, iYpos)
            End Using
            '列見出し(セル単位)
            '   開始座標更新
            iYpos = iYpos + OneRowHigh
            ' Header cells are laid left to right from XMrg for visible columns only, so hidden
            ' columns leave no gap.
            iXpos = XMrg
            '   DataGridViewコントロール上の最初の列を1列目とする
            For i As Integer = 0 To GridData.Columns.Count - 1
                'GridDataが非表示の場合、対象外
                If GridData.Columns(i).Visible Then
                    '列の件数分ループ
                    sWriteStr = GridData.Columns(i).HeaderText '表示名取得
                    iWriteStrW = GridData.Columns(i).Width + iDiff '幅取得
                    '印刷データセット
                    pd_PrintSetteiCellSet(sWriteStr, iXpos, iYpos, iWriteStrW, OneRowHigh, bComHeaderColor, sComFontType, CType(iComFontSize, String), iComFontColor, pComCellLnCor, 0, gGraGrid)
                End If
            Next
            'データ(行単位)
            '   開始座標更新
            iYpos = iYpos + OneRowHigh
            ' Example with three data rows starting at y: the rows are drawn at y, y+R and y+2R,
            ' where R is OneRowHigh. The loop ends at y+3R, and the final step leaves iYpos at
            ' y+2R, the top of the last row.
            iXpos = XMrg

            '行見出し分のループ
            For RowC As Integer = 0 To GridData.Rows.Count - 1
                For CellC As Integer = 0 To GridData.Columns.Count - 1
                    '列見出しと同様
                    If GridData(CellC, RowC).Visible Then
                        sWriteStrTemp = CType(GridData(CellC, RowC).Value, String)
                        iWriteStrWTemp = GridData.Columns(CellC).Width + iDiff
                        ' The background depends only on the row's value in the comparison column.
                        ' Rows equal to sDiffVal get bHikCellColor and the rest get bComCellColor.
                        ' The comparison cell is read even when its column is hidden.
                        cCorllTemp = pd_PS_DiffCellCorChg(GridData, sDiffCell, RowC, sDiffVal, bComCellColor, bHikCellColor)
                        'チェックボックスの場合
                        If (iChkBoxS <> iChkBoxE) And iChkBoxS <> 99 And iChkBoxE <> 99 Then
                            If (CellC >= iChkBoxS And CellC <= iChkBoxE) Then
                                ' Converting a Nothing value to Boolean gives False, so an empty
                                ' checkbox cell prints "-".
                                sWriteStrTemp = pd_PS_ChkboxDispChg(CType(GridData(CellC, RowC).Value, Boolean))
                            End If
                        End If
                        ' iDrawPos is indexed by grid column number, not by printed position, so
                        ' hidden columns keep their own entries.
                        pd_PrintSetteiCellSet(sWriteStrTemp, iXpos, iYpos, iWriteStrWTemp, OneRowHigh, cCorllTemp, sComFontType, CType(iComFontSize, String), iComFontColor, pComCellLnCor, iDrawPos(CellC), gGraGrid)
                    End If
                Next
                '   開始座標更新
                iYpos = iYpos + OneRowHigh
                ' Each data row restarts at the left margin once all its cells are drawn.
                iXpos = XMrg
            Next
            '開始座標更新(既に行単位印刷時に+1されているため1行分減らす)
            iYpos = iYpos - OneRowHigh
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' 機能      :印刷データ設定(セル単位)
    '''
    ''' 返り値    :なし
    '''
    ''' 機能説明  :印刷データの設定(セル単位)
    '''
    ''' 備考      :なし
    ''' </summary>
    ''' <param name="sDispStr">表示文字列</param>
    ''' <param name="iXpos">X座標</param>
    ''' <param name="iYpos">Y座標</param>
    ''' <param name="iWidth">横幅</param>
    ''' <param name="iHeight">縦幅</param>
    ''' <param name="bCellColor">セル背景色</param>
    ''' <param name="sFontType">フォントタイプ名</param>
    ''' <param name="sFontSize">フォントサイズ</param>
    ''' <param name="bFontColor">フォント色</param>
    ''' <param name="pCellLineColor">セル線色</param>
    ''' <param name="iDrawPos">表示位置</param>
    ''' <param name="gGraCell">グラフィック情報</param>
    ''' <remarks></remarks>
    Private Sub pd_PrintSetteiCellSet(ByVal sDispStr As String, ByRef iXpos As Integer, ByRef iYpos As Integer,
                                      ByVal iWidth As Integer, ByVal iHeight As Integer, ByVal bCellColor As Brush,
                                      ByVal sFontType As String, ByVal sFontSize As String, ByVal bFontColor As Brush,
                                      ByVal pCellLineColor As Pen, ByVal iDrawPos As Integer, ByVal gGraCell As Graphics)
        ' Cells in a row chain together because iXpos is returned advanced by iWidth. iYpos is
        ' ByRef but is not changed here, so callers move rows themselves.
        Try
            Dim sf As New StringFormat
            sf.Alignment = StringAlignment.Near 'StringAlignmentの値によって横方向のそろえ方法を変更
            sf.LineAlignment = StringAlignment.Near
            ' 0 gives Near, 1 Center and 2 Far. Any other value keeps the Near set just above.
            Select Case iDrawPos
                Case 0
                    sf.Alignment = StringAlignment.Near
                Case 1
                    sf.Alignment = StringAlignment.Center
                Case 2
                    sf.Alignment = StringAlignment.Far
            End Select
            ' The fill comes first and the border last, so the border is never painted over by the
            ' fill.
            gGraCell.FillRectangle(bCellColor, iXpos, iYpos, iWidth, iHeight)
            '文字列表示
            Using fnt As New Font(sFontType, CType(sFontSize, Single))
                ' The text is anchored at the cell's top-left point and is not limited to iWidth,
                ' so a long string can run past the border.
                gGraCell.DrawString(sDispStr, fnt, bFontColor, iXpos, iYpos, sf)
            End Using
            sf.Dispose()
            '枠線
            gGraCell.DrawRectangle(pCellLineColor, iXpos, iYpos, iWidth, iHeight)
            '原点を指定幅分移動
            iXpos = iXpos + iWidth
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' 機能      :チェックボックス表示変換
    '''
    ''' 返り値    :チェックボックス表示データ("○" or "-")(String)
    '''
    ''' 機能説明  :なし
    '''
    ''' 備考      :なし
    ''' </summary>
    ''' <param name="bCheckBoxVal">チェック有無結果</param>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Private Function pd_PS_ChkboxDispChg(ByVal bCheckBoxVal As Boolean) As String
        Try
            ' True gives "○" and False gives "-". The same marks are used for the option table and
            ' for grid checkbox columns.
            Dim sRetStr As String = "-"
            If bCheckBoxVal = True Then
                sRetStr = "○"
            End If
            Return sRetStr
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' 機能      :差分セルの色判定
    '''
    ''' 返り値    :背景色(Brushes)
    '''
    ''' 機能説明  :なし
    '''
    ''' 備考      :なし
    ''' </summary>
    ''' <param name="GridData">判定対象元</param>
    ''' <param name="iCell">列</param>
    ''' <param name="iRow">行</param>
    ''' <param name="sDiffVal">判定文字列</param>
    ''' <param name="bComColor">通常背景色</param>
    ''' <param name="bChgColor">差分セル背景色</param>
    ''' <returns>背景色(Brushes)</returns>
    ''' <remarks></remarks>
    Private Function pd_PS_DiffCellCorChg(ByVal GridData As DataGridView, ByVal iCell As Integer, ByVal iRow As Integer, ByVal sDiffVal As String, ByVal bComColor As Brush, ByVal bChgColor As Brush) As Brush
        Try
            Dim bRetColor As Brush = bComColor
            ' Value.Equals compares as objects, so only a String equal to sDiffVal matches; an
            ' Integer 1 does not match "1". A Nothing value throws NullReferenceException, which
            ' is rethrown up to pd_PrintPage's message box.
            If GridData(iCell, iRow).Value.Equals(sDiffVal) Then
                bRetColor = bChgColor
            Else
                bRetColor = bComColor
            End If
            Return bRetColor
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
