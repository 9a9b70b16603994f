' Keeps the basic-data grid (GridKihonData), the comparison list (GridHikaku) and the detail grid
' (GridSyousai) in step: rows are coloured by their judgement result, duplicates are checked
' before rows are added, and deleting rows also removes their linked comparison entries. The ST
' check boxes in columns 2 to 5 share the counter selectStCount, which is capped at twenty; the
' add helper, row deletion and a full recount in CellValueChanged each update it, and
' GridCheckBoxDis then locks or unlocks check cells from it. A change in the count rebuilds the
' detail grid through DispSyousai, which also turns the graph and print buttons on or off through
' ChartDrawDispEn. Most helpers rethrow their errors, so the event handlers are where a message
' box shows them.
Partial Public Class frmGraph
    Inherits System.Windows.Forms.Form

    Private Const _CELL_ROWS_HEIGHT As Integer = 12


#Region "★状態管理関連"
    '***************************************
    ' 機能：設定調整時のデータグリッド色分クリア変更
    ' 引数：なし
    ' 戻値：なし
    ' 備考：
    '***************************************
    Private Sub st1000_500JdgGridDisp()
        Try

            Dim Grid As DataGridView = GridKihonData        '基本データ一覧
            Dim ColmNum As Integer          '基本データグリッド 判定結果カラム番号
            ' Column 19 of the basic-data grid holds the judgement result: "1" colours the row as
            ' passed, "0" as failed, and any other value, including an empty cell, leaves the
            ' row's colour as it is.
            ColmNum = 19
            Dim CellJdgVal As String = ""

            With Grid
                Dim rowCnt As Integer = .RowCount       '行数
                Dim row As Integer

                For row = 0 To rowCnt - 1
                    ' The cell's Object value is converted to String here, so an empty cell
                    ' becomes Nothing, which equals neither "1" nor "0".
                    CellJdgVal = .Rows(row).Cells(ColmNum).Value
                    If CellJdgVal = "1" Then              'OK？
                        clsGra.GridCellColorChg(Grid, row, True)
                    ElseIf CellJdgVal = "0" Then
                        clsGra.GridCellColorChg(Grid, row, False)
                    End If
                Next
            End With

        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region

#Region "★外部公開サブルーチン"
    '***************************************
    ' 機能：データグリッドビューに>>ボタン押下時使用。
    '***************************************
    Private Sub DataAddComCekBoxChk(ByRef cell As DataGridViewCell)
        Try
            ' A box is ticked only while fewer than twenty are selected. For example, at 19 the
            ' cell is ticked and the count becomes 20; at 20 nothing changes.
            If selectStCount < 20 Then
                cell.Value = True
                selectStCount = selectStCount + 1
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    '***************************************
    ' 機能：
    ' 引数：GridIchiran　：追加一覧データグリッドビュー
    '     　GridData　　：追加先データグリッドビュー
    '       SelRowIndex ：選択行index
    ' 戻値：True：一覧に存在　False　一覧に存在なし
    ' 備考：
    '***************************************
    Private Function DataAddComOneChk(ByVal GridIchiran As DataGridView, ByVal GridData As DataGridView, ByVal SelRowIndex As Integer) As Boolean
        Try
            Dim sItiran As String
            Dim sHikaku As String
            Dim bSonzai As Boolean = False
            Dim i As Integer

            ' The key is column 5, a backslash, then column 6 of the list row. It is compared with
            ' column 14, a backslash, then column 13 of each target row, so the column order is
            ' reversed: list values "A" and "B" give "A\B", which matches a target row with "A" in
            ' column 14 and "B" in column 13.
            sItiran = GridIchiran.Rows(SelRowIndex).Cells(5).Value + "\" + GridIchiran.Rows(SelRowIndex).Cells(6).Value

            '追加先で重複チェック
            For i = 0 To GridData.RowCount - 1
                sHikaku = GridData.Rows(i).Cells(14).Value + "\" + GridData.Rows(i).Cells(13).Value
                ' String.Equals compares ordinally and is case-sensitive. The scan stops at the
                ' first match.
                If sItiran.Equals(sHikaku) Then
                    bSonzai = True
                    Exit For
                End If
            Next i

            DataAddComOneChk = bSonzai

        Catch ex As Exception
            Throw
        End Try
    End Function

    '***************************************
    ' 機能：測定データと比較データの重複チェック
    ' 引数：GridSok　　：測定データグリッドビュー
    '     　GridHik　　：比較データグリッドビュー
    ' 戻値：True：一覧に存在　False　一覧に存在なし
    ' 備考：
    '***************************************
    Private Function DataGridCompChk(ByVal GridSok As DataGridView, ByVal GridHik As DataGridView) As Boolean
        Try
            Dim sSokutei As String
            Dim sHikaku As String
            Dim bSonzai As Boolean = False
            Dim i As Integer

            ' Only when iHikakuDataSet is 1 is anything compared, and then only the first row of
            ' the comparison grid. Otherwise the function returns False without reading either
            ' grid.
            If iHikakuDataSet = 1 Then
                sHikaku = GridHik.Rows(0).Cells(14).Value + "\" + GridHik.Rows(0).Cells(13).Value

                '追加先で重複チェック
                For i = 0 To GridSok.RowCount - 1
                    sSokutei = GridSok.Rows(i).Cells(14).Value + "\" + GridSok.Rows(i).Cells(13).Value
                    If sHikaku.Equals(sSokutei) Then
                        bSonzai = True
                        Exit For
                    End If
                Next i
            End If

            DataGridCompChk = bSonzai

        Catch ex As Exception
            Throw
        End Try
    End Function

    '***************************************
    ' 機能：データグリッドビューの選択行全てを削除する
    ' 引数：GridData　　：追加先データグリッドビュー
    ' 戻値：なし
    ' 備考：
    '***************************************
    Private Sub DataDelCom(ByVal GridData As DataGridView, ByVal HikakuChk As Boolean)
        Try
            If GridData.RowCount > 0 Then
                ' Each selected row is handed to DataDelComOne by its current index. That call
                ' updates the check-box counter, removes any linked comparison entries and removes
                ' the row.
                For Each RowX As DataGridViewRow In GridData.SelectedRows()
                    DataDelComOne(GridData, HikakuChk, RowX.Index)
                Next

                'star再描画
                st1000_500JdgGridDisp()
                GridData.Visible = True
            End If

            ' The message label is cleared first and then set to either the empty-list text or the
            ' prompt to press start.
            MsgOut(lblMsg, "INFO", "")
            If GridData.RowCount <= 0 Then
                MsgOut(lblMsg, "INFO", clsLanguage.LanguageItemList(531))           '一覧に残行がないメッセージ
            Else
                MsgOut(lblMsg, "INFO", clsLanguage.LanguageItemList(533))           'スタートボタンを押しグラフを表示します
            End If

            ' Delete needs at least one row. Moving up or down needs at least two rows, because a
            ' row has to have a neighbour to swap with.
            If GridKihonData.RowCount > 0 Then
                btnKihonDel.Enabled = True
            Else
                btnKihonDel.Enabled = False
            End If

            If GridKihonData.RowCount > 1 Then
                btnKihonPosDn.Enabled = True
                btnKihonPosUp.Enabled = True
            Else
                btnKihonPosDn.Enabled = False
                btnKihonPosUp.Enabled = False
            End If

            ' Adding to the comparison list is allowed only while GridHikaku has rows.
            If GridHikaku.RowCount > 0 Then
                btnHikakuAdd.Enabled = True
            Else
                btnHikakuAdd.Enabled = False
            End If

            '各行削除後チェックボックスセット制御
            GridCheckBoxDis()

        Catch ex As Exception
            Throw
        End Try
    End Sub

    '***************************************
    ' 機能：データグリッドビューの選択行を削除する
    ' 引数：GridData　　：追加先データグリッドビュー
    '       SelRowIndex ：選択行index
    ' 戻値：なし
    ' 備考：
    '***************************************
    Private Sub DataDelComOne(ByVal GridData As DataGridView, ByVal HikakuChk As Boolean, ByVal SelRowIndex As Integer)
        Try
            Dim sDiff1 As String
            Dim i As Integer = 0

            If HikakuChk = True Then
                sDiff1 = GridData.Rows(SelRowIndex).Cells(12).Value
                ' Comparison entries are removed only when the row's column 16 holds the current
                ' customer code. The row's column 12 (kind code) is the key that is matched against
                ' column 7 of GridHikaku.
                If txtKokyakuCodeText.Equals(GridData.Rows(SelRowIndex).Cells(16).Value) Then
                    '変更前のSHEET名＋テスト番号を削除
                    DataDelComHikakuDel(sDiff1)
                End If
            End If

            'データグリッドビュー削除
            'ＮＯ分ループ
            For i = 2 To 5
                If GridData.Rows(SelRowIndex).Cells(i).Value = True Then
                    '選択個数減算
                    selectStCount = selectStCount - 1
                End If
            Next i

            ' Removing the row shifts every later row up by one index.
            GridData.Rows.RemoveAt(SelRowIndex)

            '設定保存処理(ファイルに書き込み)
            SelSaveSettingFlgSet(True)

            '通常カーソル表示
            Me.Cursor = Cursors.Default

        Catch ex As Exception
            Throw
        End Try
    End Sub

    '***************************************
    ' 機能：データグリッドビュー選択行削除時変更前のSHEET名＋テスト番号を削除する
    ' 引数：sDiff1：変更前SHEET名＋テスト番号
    ' 戻値：なし
    ' 備考：
    '***************************************
    Private Sub DataDelComHikakuDel(ByVal sDiff1 As String)
        Dim row As Integer
        Dim sbuf As String
        Dim bSakujo As Boolean

        Try
            ' RemoveAt shifts the later rows, so each pass removes at most one match and then
            ' rescans from row 0. The loop ends when a full pass finds nothing. For example, with
            ' matches at rows 1 and 3, pass one removes row 1 (old row 3 becomes row 2), pass two
            ' removes that row, and pass three finds none.
            Do
                bSakujo = False
                '削除判定→削除実行→ループ抜け・１件削除

                For row = 0 To GridHikaku.RowCount - 1
                    sbuf = GridHikaku.Rows(row).Cells(7).Value

                    ' sDiff1 must not be Nothing, because Equals is called on it. The comparison
                    ' is ordinal, against column 7 of each comparison row.
                    If sDiff1.Equals(sbuf) Then '選択行情報＝一致
                        '一覧の同一レコードを削除
                        GridHikaku.Rows.RemoveAt(row)
                        bSakujo = True
                        Exit For
                    End If
                Next
            Loop While (bSakujo = True) 'ループ繰返し判定 
        Catch ex As Exception
            Throw
        End Try
    End Sub

    '***************************************
    ' 機能：削除処理(行削除する)に伴う行番号付け直し機能。
    '       指定データグリッドビューの先頭行から1からの番号を付与し直す
    ' 引数：GridData　　：データグリッドビュー
    ' 戻値：なし
    ' 備考：
    '***************************************
    Private Sub DataDelComRenum(ByVal GridData As DataGridView)
        Try
            Dim i As Integer
            ' Column 0 is renumbered from 1 in row order. For example, after the middle row of
            ' three is deleted, the remaining two rows become 1 and 2.
            For i = 0 To GridData.RowCount - 1
                GridData.Rows(i).Cells(0).Value = i + 1
            Next i

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "★基本データグリッドビューイベント処理"
    '***********************************************
    ' 機能：基本データグリッドビュー内でマウスダウン時チェックボックス制御処理用情報管理関数
    ' 引数：sender - GridKihonData
    ' 戻値：なし
    ' 備考：
    '***********************************************
    Private Sub GridKihonData_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GridKihonData.MouseDown
        Try
            ' The hit test works out which part of the grid was pressed. The row and column
            ' indexes are used only when the type is Cell.
            Dim hti As DataGridView.HitTestInfo = GridKihonData.HitTest(e.X, e.Y)

            If hti.Type = DataGridViewHitTestType.Cell Then
                ' For the ST check-box columns 2 to 5, the handler records the pressed cell and
                ' whether that cell was editable at the moment of the press. Presses elsewhere
                ' leave the earlier values unchanged.
                If hti.ColumnIndex >= 2 And hti.ColumnIndex <= 5 Then
                    If GridKihonData.Rows(hti.RowIndex).Cells(hti.ColumnIndex).ReadOnly = False Then
                        chkboxEditFlg = True
                    Else
                        chkboxEditFlg = False
                    End If

                    chkboxRowNum = hti.RowIndex
                    chkboxColNum = hti.ColumnIndex
                End If
            End If

            'a)GridのFocus色変更
            GridFocusColorChg(GridKihon, True)
            GridFocusColorChg(GridHikaku, True)
            GridFocusColorChg(GridKihonData, False)

            '【測定データへ追加】【比較リストへ追加】
            KihonHikaKuAddDelEn_Set(2)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '***********************************************
    ' 機能：基本データグリッドビュー内でチェックボックスクリック時に即、値を返す処理
    '       即値返却に対するイベントはこの関数の中に記述する
    '       コンボ・エディットコントロール内でカーソ移動する場合は値は即変更されない
    ' 引数：sender - GridKihonData, e - イベントアージャメント
    ' 戻値：なし
    ' 備考：
    '***********************************************
    Private Sub GridKihonData_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        GridKihonData.CurrentCellDirtyStateChanged

        '即値返却対象グリッド確認
        Try
            'チェックボックスのｸﾘｯｸで即値を返す処理
            GridKihonData.CommitEdit(DataGridViewDataErrorContexts.Commit)
        Catch ex As Exception
            ' CommitEdit above pushes the check-box value into the cell as soon as it is clicked.
            ' This makes CellValueChanged fire on the click instead of only when the cell loses
            ' focus.
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '***********************************************
    ' 機能：基本データグリッドビュー内でチェックボックスクリック時に即、値を返された後に行うイベントを記述
    '       即値返却に対するイベントはその他の関数の中に記述する
    '       コンボ・エディットコントロール内でカーソ移動する場合は値は即変更されない
    ' 引数：sender - GridKihonData, e - イベントアージャメント
    ' 戻値：なし
    ' 備考：
    '***********************************************
    Private Sub GridKihonData_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles _
        GridKihonData.CellValueChanged
        Try
            Dim rowCnt As Integer
            Dim row As Integer
            Dim coll As Integer

            'チェックボックス(ST1～ST4)の値が変わったら発生
            ' Only the ST check boxes count: DispSyousai itself writes column 20, which must not
            ' start a second DispSyousai in the middle of the first.
            If bEventMsk = True AndAlso e.ColumnIndex >= 2 AndAlso e.ColumnIndex <= 5 Then
                rowCnt = GridKihonData.RowCount   '行数（繰り返し回数）
                ' The count is rebuilt from zero on every qualifying change rather than adjusted
                ' by one, so it always reflects the whole grid.
                selectStCount = 0 'チェック数ゼロクリア

                'チェック数をカウント
                If chkboxEditCanMem = False Then
                    For row = 0 To rowCnt - 1
                        For coll = 2 To 5
                            If GridKihonData.Rows(row).Cells(coll).Value = True Then
                                selectStCount = selectStCount + 1
                            End If
                        Next
                    Next

                    '20を超えて選択された場合、編集をキャンセルする
                    '　★Data連結都合上ディスプレイまでの連結を２０に制限します

                    If selectStCount > 20 Then
                        selectStCount = 20
                        chkboxEditCanMem = True
                        GridKihonData.CancelEdit() '編集キャンセル
                    End If
                End If

                chkboxEditCanMem = False

                '２０達成時にグリッドにチェック制御をこの時点で入れないようにする
                '２０以上は描画対象とならない
                If selectStCount <> selectStCountOld Then
                    selectStCountOld = selectStCount
                    ' The argument is True only when chkKisoTokuseiSetei is checked and
                    ' chkKihonDataSetei is not, because Checked = 0 is True for an unchecked box.
                    ' The Boolean And evaluates both sides.
                    DispSyousai(chkKisoTokuseiSetei.Checked And (chkKihonDataSetei.Checked = 0))
                    GridCheckBoxDis()
                End If

                selectStCountOld = selectStCount
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '***********************************************
    ' 機能：基本データグリッド特定の行の特性列を使用不能にする
    ' 引数：なし
    ' 戻値：なし
    ' 備考：スタート複選択時に呼ばれる
    '***********************************************
    Private Sub GridCheckBoxDis()
        Dim rowCnt As Integer
        Dim row As Integer
        Dim coll As Integer

        Try
            rowCnt = GridKihonData.RowCount   '行数（繰り返し回数）

            '20選択時は選択されていないデータを操作不能とする
            If selectStCount >= 20 Then
                For row = 0 To rowCnt - 1
                    For coll = 2 To 5
                        If GridKihonData.Rows(row).Cells(coll).Value = False Then
                            GridKihonData.Rows(row).Cells(coll).ReadOnly = True
                        End If
                    Next
                Next
            Else
                For row = 0 To rowCnt - 1
                    For coll = 2 To 5
                        ' Below twenty, FlatStyle decides the state: Flat cells stay read-only and
                        ' all others become editable. The cast requires columns 2 to 5 to be
                        ' check-box cells; any other cell type throws InvalidCastException.
                        If CType(GridKihonData.Rows(row).Cells(coll), DataGridViewCheckBoxCell).FlatStyle <> FlatStyle.Flat Then
                            GridKihonData.Rows(row).Cells(coll).ReadOnly = False
                        Else
                            GridKihonData.Rows(row).Cells(coll).ReadOnly = True
                        End If
                    Next
                Next
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

    '***********************************************
    ' 機能：バルブの詳細情報取得
    ' 引数：なし
    ' 戻値：なし
    ' 備考：
    '***********************************************
    Private Sub DispSyousai(ByVal bTokuChk As Boolean)
        Try
            Dim tSortKey As Integer = 0

            ' Both Excel output selections and the detail grid are cleared before the rebuild, so
            ' nothing from the previous selection remains.
            clsGra.ExcelOutOutputStcClr()                   'エクセルデータの出力項目をstar無しに初期化

            clsGra.ExcelOutOutputSokClr()                   '基礎測定結果【Excel出力】【TEXT出力】前提 4

            'シートグリッドをクリア
            GridSyousai.Rows.Clear()

            '設定内容・SV001・SV002更新時grid a)設定内容・SV001・SV002をgridへ戻る更新
            'Data2--更新
            '特製有り:値にStar
            '特製無し:a)で設定された値にStar
            iKizunCalCmp = clsGra.setGrid_SokuteiDataOneListChk(GridKihonData, GridSyousai, tSortKey,
                                            csvKihon, PanelInf, bTokuChk, lblSaidaiHiritu, lblSaidaiHirituSetei) 'star再描画チェック有り

            '設定保存　処理(ファイルに書き込み)
            SelSaveSettingFlgSet(True)

            MsgOut(lblMsg, "INFO", "")

            ' Whether the rebuilt detail grid has rows decides three things together: the graph
            ' and print buttons, whether the characteristic calculation is shown or reset, and
            ' which prompt appears.
            If GridSyousai.RowCount > 0 Then

                ChartDrawDispEn(True)
                TokuseiChkVisible()     '基本特性の特性計算を可視化

                MsgOut(lblMsg, "INFO", clsLanguage.LanguageItemList(534))           '入力を終えたらグラフ表示を押してください
            Else

                ChartDrawDispEn(False)
                TokuseiChkInit()        '基本特性の特性計算を非可視化

                MsgOut(lblMsg, "INFO", clsLanguage.LanguageItemList(533))           'スタートボタンを押しグラフを表示します
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    '***************************************
    ' 機能：グラフ表示・描画・印刷ボタンの有効／無効設定
    ' 引数：visible - True：有効　False：無効
    ' 戻値：なし
    ' 備考：
    '***************************************
    Private Sub ChartDrawDispEn(ByVal visible As Boolean)
        Try
            ' The four buttons and bChartDispSelEn always take the same value, so the flag tracks
            ' whether charts can be drawn.
            btnGraphDisp.Enabled = visible
            btnGraphDraw.Enabled = visible
            btnPrint.Enabled = visible
            btnPrintGrh.Enabled = visible

            bChartDispSelEn = visible
        Catch ex As Exception
            Throw
        End Try
    End Sub

    '***************************************
    ' 機能：チェックボックスのイベント処理
    '       チェックボックスがクリックされた時に発生
    ' 引数：sender - chkHikaku, e - イベントアージャメント
    ' 戻値：なし
    ' 備考：
    '***************************************
    Private Sub chkHikaku_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkHikaku.CheckedChanged
        Try

            MsgOut(lblMsg, "INFO", "")

            ' Turning the list on empties GridHikaku before showing it. Turning it off clears the
            ' selected kind, hides the list and unchecks chkKokyaku, which raises that box's own
            ' handler when its value changes.
            If chkHikaku.Checked = True Then
                '比較リスト　表示ON
                'データグリッドビュークリア
                GridHikaku.Rows.Clear()

                '一覧メニュー表示
                HikakuListVisible(True)

                MsgOut(lblMsg, "INFO", clsLanguage.LanguageItemList(532))           '比較したいデータを選択してください
            Else
                '比較リスト　表示OFF
                tSelectHikaku.sSyubetu = ""

                '一覧表示
                HikakuListVisible(False)

                '顧客一覧表示ボタン制御
                chkKokyaku.Checked = False
            End If

            '設定保存処理(ファイルに書き込み)
            SelSaveSettingFlgSet(True)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '***************************************
    ' 機能：チェックボックスのイベント処理
    '       チェックボックスがクリックされた時に発生
    ' 引数：sender - chkKokyaku, e - イベントアージャメント
    ' 戻値：なし
    ' 備考：
    '***************************************
    Private Sub chkKokyaku_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        chkKokyaku.CheckedChanged
        Try
            '設定保存処理(ファイルに書き込み)
            SelSaveSettingFlgSet(True)
        Catch ex As Exception
            ' The only action taken is to mark the settings for saving.
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '***************************************
    ' 機能：比較リストの表示切替
    ' 引数：visible - True：表示　False：非表示
    ' 戻値：なし
    ' 備考：
    '***************************************
    Private Sub HikakuListVisible(ByVal visible As Boolean)
        Try
            'このクラス内の変数を対象のコントロールに反映する
            GridHikaku.Visible = visible
            btnHikakuAdd.Visible = visible

            '縦スクロールバー表示
            If visible = True Then
                ' The scroll bar is shown here but never hidden here, so turning the list off
                ' leaves it as it was.
                vsBarHikaku.Show()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    '***************************************
    ' 機能：グラフ表示ボタンイベント処理
    ' 引数：sender - btnGraphDisp, e - イベントアージャメント
    ' 戻値：なし
    ' 備考：
    '***************************************
    Private Sub btnGraphDisp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGraphDisp.Click
        Try
            ' グラフ表示
            CheckBoxCopy(False)

            '　前提データチェック
            ChartDrawAll(True)
            ' bCDrwClickFlg is True only for the duration of chkKisoTokuseiSyosaiChg. The Catch
            ' clears it too, so an error cannot leave it set.
            bCDrwClickFlg = True
            chkKisoTokuseiSyosaiChg(True)                   '基本特性チェ・詳細表示チェック
            bCDrwClickFlg = False

        Catch ex As Exception
            bCDrwClickFlg = False

            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '***************************************
    ' 機能：描画ボタンイベント処理
    ' 引数：sender - btnGraphDraw, e - イベントアージャメント
    ' 戻値：なし
    ' 備考：
    '***************************************
    Private Sub btnGraphDraw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGraphDraw.Click
        ' Unlike the display button, this passes False to ChartDrawAll and does not call
        ' CheckBoxCopy first. The flag handling around chkKisoTokuseiSyosaiChg is the same.
        Try
            ' データ収集
            ChartDrawAll(False)
            bCDrwClickFlg = True
            chkKisoTokuseiSyosaiChg(True)                   '基本特性チェ・詳細表示チェック
            bCDrwClickFlg = False

        Catch ex As Exception
            bCDrwClickFlg = False

            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


End Class
