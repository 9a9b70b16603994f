' Event handlers for the graph form: on load it fills captions and grid headers from
' LanguageItemList, styles the grids, disables the display and print buttons and resets the form's
' selection and state variables. The customer and measurement-date buttons each open a selection
' dialog, clear the other criterion and, on a valid choice, call DispKihonIchiran to refill the
' basic list. Both close buttons end in FormClosing, where SelSaveAlert decides whether the form
' closes or stays open. GridStyle and GridStyleSyousai are called from Load after the headers are
' set, and any error they raise is reported by Load's own handler.
Partial Public Class frmGraph
    Inherits System.Windows.Forms.Form

#Region "フォームイベント"

    Private Sub frmGraph_Load(sender As Object, e As EventArgs) _
        Handles MyBase.Load

        ' Every setup step runs inside one Try, so an exception at any point (for example a
        ' LanguageItemList index that does not exist) skips every later step and leaves the form
        ' partly initialised, with only the message box shown.
        Try
            ' The tab pages are initialised first because the captions set below address
            ' TabPages(0) and TabPages(1) by index.
            TabControl1_Init()

            Me.Text = LanguageItemList(239).ToString 'グラフ表示

            TabControl1.TabPages(0).Text = LanguageItemList(557).ToString '基本条件
            TabControl1.TabPages(1).Text = LanguageItemList(558).ToString '詳細情報

            lblKokyakuName.Text = LanguageItemList(240).ToString '顧客名
            lblKeisokubi.Text = LanguageItemList(241).ToString '計測日

            txtKokyakuName.Text = ""
            txtKokyakuName.BackColor = System.Drawing.Color.White
            txtKokyakuName.Enabled = False
            txtKeisokubi.Text = ""
            txtKeisokubi.BackColor = System.Drawing.Color.White
            txtKeisokubi.Enabled = False
            btnKokyakuShow.Text = LanguageItemList(325).ToString '顧客
            btnKeisokuShow.Text = LanguageItemList(326).ToString '計測日

            GridKihon.Columns(0).HeaderText = LanguageItemList(243).ToString '削除
            GridKihon.Columns(1).HeaderText = LanguageItemList(244).ToString '必須
            GridKihon.Columns(2).HeaderText = LanguageItemList(245).ToString '項目
            GridKihon.Columns(3).HeaderText = LanguageItemList(246).ToString 'データタイプ
            GridKihon.Columns(4).HeaderText = LanguageItemList(247).ToString 'MIN
            GridKihon.Columns(5).HeaderText = LanguageItemList(248).ToString 'MAX
            GridKihon.Columns(6).HeaderText = LanguageItemList(249).ToString 'H/L
            GridKihon.Columns(7).HeaderText = LanguageItemList(250).ToString 'DEL
            GridKihon.Columns(8).HeaderText = LanguageItemList(251).ToString '基通
            GridKihon.Columns(9).HeaderText = LanguageItemList(252).ToString '計算
            GridKihon.Columns(10).HeaderText = LanguageItemList(511).ToString '算出タイプ

            ' Headers are set before styling because GridStyle hides columns 4 to 9, so those
            ' localized headers stay stored but are not shown.
            GridStyle(GridKihon)

            btnKihonAdd.Text = LanguageItemList(559).ToString '追加
            chkHikaku.Text = LanguageItemList(253).ToString '比較条件
            chkKokyaku.Text = LanguageItemList(254).ToString '顧客データ

            GridHikaku.Columns(0).HeaderText = LanguageItemList(256).ToString '顧客データ
            GridHikaku.Columns(1).HeaderText = LanguageItemList(257).ToString '整合性率
            GridHikaku.Columns(2).HeaderText = LanguageItemList(258).ToString '統計データ
            GridHikaku.Columns(3).HeaderText = LanguageItemList(259).ToString '必須
            GridHikaku.Columns(4).HeaderText = LanguageItemList(260).ToString '項目
            GridHikaku.Columns(5).HeaderText = LanguageItemList(261).ToString 'データタイプ
            GridHikaku.Columns(6).HeaderText = LanguageItemList(262).ToString 'MIN
            GridHikaku.Columns(7).HeaderText = LanguageItemList(263).ToString 'MAX
            GridHikaku.Columns(8).HeaderText = LanguageItemList(264).ToString 'H/L
            GridHikaku.Columns(9).HeaderText = LanguageItemList(265).ToString 'DEL

            GridStyle(GridHikaku)

            btnHikakuAdd.Text = LanguageItemList(559).ToString '追加

            ' Both comparison checkboxes start unchecked and the comparison list is hidden to
            ' match, so the comparison area opens closed.
            chkHikaku.Checked = False
            chkKokyaku.Checked = False
            HikakuListVisible(False)

            chkIVTokuseiSetei.Text = LanguageItemList(272).ToString 'IV特性
            chkPVTokuseiSetei.Text = LanguageItemList(273).ToString 'PV特性
            chkKihonDataSetei.Text = LanguageItemList(274).ToString '基本データ
            chkKisoTokuseiSetei.Text = LanguageItemList(275).ToString '基礎特性

            lblSaidaiHirituMidasiSetei.Text = LanguageItemList(276).ToString '最大頻度
            lblSaidaiHirituTaniSetei.Text = LanguageItemList(277).ToString '最大頻度
            lblSaidaiHirituSetei.Text = ""

            TokuseiChkInit()

            lblKihonData.Text = LanguageItemList(242).ToString '基本データ一覧

            GridKihonData.Columns(0).HeaderText = LanguageItemList(545).ToString '基本項目
            GridKihonData.Columns(1).HeaderText = LanguageItemList(546).ToString 'MIN
            GridKihonData.Columns(2).HeaderText = LanguageItemList(547).ToString 'MAX
            GridKihonData.Columns(3).HeaderText = LanguageItemList(548).ToString 'H/L
            GridKihonData.Columns(4).HeaderText = LanguageItemList(549).ToString 'DEL
            GridKihonData.Columns(5).HeaderText = LanguageItemList(550).ToString '基本通
            GridKihonData.Columns(6).HeaderText = LanguageItemList(551).ToString '計算
            GridKihonData.Columns(7).HeaderText = LanguageItemList(552).ToString '計算方法
            GridKihonData.Columns(8).HeaderText = LanguageItemList(553).ToString 'Data Type
            GridKihonData.Columns(9).HeaderText = LanguageItemList(554).ToString '最頻度
            GridKihonData.Columns(10).HeaderText = LanguageItemList(555).ToString '平均値
            GridKihonData.Columns(11).HeaderText = LanguageItemList(556).ToString 'SD
            GridKihonData.Columns(20).HeaderText = LanguageItemList(572).ToString '興味

            GridStyleData(GridKihonData)

            btnKihonDel.Text = LanguageItemList(560).ToString '1行削除

            btnKihonPosDn.Text = LanguageItemList(573).ToString '行↓
            btnKihonPosUp.Text = LanguageItemList(574).ToString '行↑

            lblSyousai.Text = LanguageItemList(308).ToString '詳細設定状況

            ' GridStyleSyousai later inserts line breaks into the header text of columns 1, 10, 13
            ' and 14, so these localized headers must already be in place when it runs.
            GridSyousai.Columns(0).HeaderText = LanguageItemList(512).ToString '名称
            GridSyousai.Columns(1).HeaderText = LanguageItemList(513).ToString '整合性率
            GridSyousai.Columns(2).HeaderText = LanguageItemList(514).ToString '統計データ
            GridSyousai.Columns(3).HeaderText = LanguageItemList(515).ToString '必須
            GridSyousai.Columns(4).HeaderText = LanguageItemList(516).ToString '項目
            GridSyousai.Columns(5).HeaderText = LanguageItemList(517).ToString 'データタイプ
            GridSyousai.Columns(6).HeaderText = LanguageItemList(518).ToString 'MIN
            GridSyousai.Columns(7).HeaderText = LanguageItemList(519).ToString 'MAX
            GridSyousai.Columns(8).HeaderText = LanguageItemList(520).ToString 'H/L
            GridSyousai.Columns(9).HeaderText = LanguageItemList(521).ToString 'DEL
            GridSyousai.Columns(10).HeaderText = LanguageItemList(562).ToString '算出タイプ
            GridSyousai.Columns(13).HeaderText = LanguageItemList(563).ToString '最頻度
            GridSyousai.Columns(14).HeaderText = LanguageItemList(564).ToString '平均
            GridSyousai.Columns(15).HeaderText = LanguageItemList(565).ToString 'SD

            GridStyleSyousai(GridSyousai)

            btnGraphDisp.Text = LanguageItemList(561).ToString '表示

            btnPrint.Text = LanguageItemList(523).ToString '印刷
            btnClose.Text = LanguageItemList(524).ToString '閉じる

            btnSelSave.Text = LanguageItemList(575).ToString '選択保存
            btnSelInpt.Text = LanguageItemList(576).ToString '選択入力

            chkIVTokusei.Text = LanguageItemList(272).ToString 'IV特性
            chkPVTokusei.Text = LanguageItemList(273).ToString 'PV特性
            chkKihonData.Text = LanguageItemList(274).ToString '基本データ
            chkKisoTokusei.Text = LanguageItemList(275).ToString '基礎特性

            lblSaidaiHirituMidasi.Text = LanguageItemList(276).ToString '最大頻度
            lblSaidaiHirituTani.Text = LanguageItemList(277).ToString '最大頻度
            lblSaidaiHiritu.Text = ""

            btnGraphDraw.Text = LanguageItemList(561).ToString '描画

            btnPrintGrh.Text = LanguageItemList(523).ToString '印刷
            btnCloseGrh.Text = LanguageItemList(524).ToString '閉じる

            ' The graph coordinates are reset on every load, so a reopened form does not carry
            ' over axes from an earlier session.
            clsGra.GraphZahyoInitialize()

            ' Display and print stay disabled on both tabs until the user has chosen data, so a
            ' graph cannot be drawn or printed from an empty selection.
            btnGraphDisp.Enabled = False
            btnGraphDraw.Enabled = False
            btnPrint.Enabled = False
            btnPrintGrh.Enabled = False

            bChartDispSelEn = False

            'Grid のスクロールバー取得
            For Each ctls As Control In GridKihon.Controls
                ' The DataGridView keeps its scroll bars as child controls; the loop keeps the
                ' last VScrollBar it finds as the grid's vertical bar.
                If TypeOf (ctls) Is VScrollBar Then
                    vsBarKihon = ctls
                    ' Mono's grid hides its bar again on every layout, so keeping it shown there never ends.
                    If Type.GetType("Mono.Runtime") Is Nothing Then AddHandler vsBarKihon.VisibleChanged, AddressOf vsBarKihon_VisibleChanged
                End If
            Next
            ' The basic grid's bar is forced visible once here; the VisibleChanged handler
            ' attached above is what keeps it shown afterwards.
            vsBarKihon.Show()

            'Grid のスクロールバー取得
            For Each ctls As Control In GridHikaku.Controls
                If TypeOf (ctls) Is VScrollBar Then
                    ' The comparison grid's bar is captured the same way, but it is not forced
                    ' visible here.
                    vsBarHikaku = ctls
                    ' Mono's grid hides its bar again on every layout, so keeping it shown there never ends.
                    If Type.GetType("Mono.Runtime") Is Nothing Then AddHandler vsBarHikaku.VisibleChanged, AddressOf vsBarHikaku_VisibleChanged
                End If
            Next

            MsgOut(lblMsg, "INFO", LanguageItemList(330).ToString) '処理を開始しました
            ' The form is fixed at 1280 wide, so on a narrower screen, such as one 1024 wide, the
            ' tab control stops stretching with the form and the form scrolls instead. At 1280 or
            ' more, all four anchors let the tab control follow the form's edges.
            If Screen.GetBounds(Me).Width < 1280 Then
                TabControl1.Anchor = AnchorStyles.Top Or AnchorStyles.Left
                Me.AutoScroll = True
            Else
                TabControl1.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
                Me.AutoScroll = False
            End If
            ' The same size is applied again in Activated, so these numbers must be kept equal in
            ' both places.
            Me.Height = 740
            Me.Width = 1280

            tSelectKihon = Nothing
            tSelectHikaku = Nothing
            csvKihon = Nothing
            csvHikaku = Nothing
            csvKihon.sDtType = ""
            csvHikaku.sDtType = ""

            ' A fixed single border stops the user from resizing the window, which fits the fixed
            ' 1280 by 740 size set above.
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            txtKokyakuCodeText = ""

            ' The selection counters and checkbox edit state are zeroed so a fresh form has no
            ' leftover row or column being edited and no comparison data set.
            selectStCount = 0
            selectStCountOld = 0
            chkboxEditFlg = False
            chkboxRowNum = 0
            chkboxColNum = 0
            chkboxEditCanMem = False
            iHikakuDataSet = 0
            bChkBoxEventMsk = False

            pd_PrintInitialize()

            iKizunCalCmp = 0
            sKizunCalErrMsg = ""


            '基本条件行追加、一行削除、基本比較追加
            btnKihonAdd.Enabled = False
            ' Row add, delete and move buttons start disabled, and KihonHikaKuAddDelEn_Init below
            ' runs after them.
            btnKihonDel.Enabled = False
            btnHikakuAdd.Enabled = False

            btnKihonPosDn.Enabled = False
            btnKihonPosUp.Enabled = False

            '座標項目の初期化
            clsGra.InitZahyoPtNum()

            iMaxRowNumCom = 10

            '初期化処理
            KihonHikaKuAddDelEn_Init()

            clsGra.ExcelOutOutputStcClr()
            clsGra.ExcelOutOutputSokClr()

            ' IV characteristics and basic data start checked on both the settings tab and the
            ' graph tab, so both tabs open with the same default choices.
            chkIVTokuseiSetei.Checked = True
            chkKihonDataSetei.Checked = True
            chkIVTokusei.Checked = True
            chkKihonData.Checked = True

            ' The selection-save flag starts cleared. FormClosing makes the same call once it lets
            ' the form close.
            SelSaveSettingFlgSet(False)
            bSetExeFlg = False

            bCDrwClickFlg = False

        Catch ex As Exception
            ' Load does not rethrow, so after an error the form still opens; only the steps before
            ' the failure have taken effect.
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmGraph_Activated(sender As Object, e As EventArgs) _
        Handles Me.Activated
        ' Reapplying the size on every activation puts the form back to 1280 by 740 whenever it
        ' regains focus.
        Me.Height = 740
        Me.Width = 1280
    End Sub

    Private Sub btnKokyakuShow_Click(sender As Object, e As EventArgs) _
        Handles btnKokyakuShow.Click

        Try
            ' Both language variants of the customer dialog are created, but only the one matching
            ' LanguageType is shown.
            Dim dlgK As dlgKokyaku = New dlgKokyaku
            Dim dlgKen As dlgKokyakuEN = New dlgKokyakuEN
            Dim sRtn As DialogResult = DialogResult.Cancel

            Dim sKokyakuName As String = String.Empty
            Dim sKokyakuCode As String = String.Empty

            '言語判定
            Select Case LanguageType
                ' Each dialog is placed 65 pixels down and right of this form's top-left corner.
                ' For any other LanguageType neither dialog opens, sRtn stays Cancel and the name
                ' stays empty, so only the date field is cleared.
                Case LanguageKind.Japanese
                    dlgK.pbTop = Me.Top + 65
                    dlgK.pbLeft = Me.Left + 65
                    dlgK.ShowDialog()
                    sRtn = dlgK.DialogResult

                    sKokyakuName = dlgK.sKokyakuName
                    sKokyakuCode = dlgK.sKokyakuCode

                Case LanguageKind.English_US
                    dlgKen.pbTop = Me.Top + 65
                    dlgKen.pbLeft = Me.Left + 65
                    dlgKen.ShowDialog()
                    sRtn = dlgKen.DialogResult

                    sKokyakuName = dlgKen.sKokyakuName
                    sKokyakuCode = dlgKen.sKokyakuCode
            End Select

            ' Customer and measurement date are used as alternative criteria: opening the customer
            ' dialog clears the date even when the user cancels.
            txtKeisokubi.Text = String.Empty
            ' The list is refreshed only on OK with a non-blank name. A blank or cancelled choice
            ' leaves the earlier customer name and code as they were.
            If sRtn = DialogResult.OK AndAlso
                sKokyakuName.Trim <> String.Empty Then

                txtKokyakuName.Text = sKokyakuName
                txtKokyakuCodeText = sKokyakuCode

                DispKihonIchiran()
            End If

            dlgK = Nothing
            dlgKen = Nothing

            ' This prompt is shown whether or not a customer was chosen.
            MsgOut(lblMsg, "INFO", LanguageItemList(531).ToString) 'データの選択をしてください
        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnKeisokuShow_Click(sender As Object, e As EventArgs) _
        Handles btnKeisokuShow.Click
        Try
            Dim dlgC As dlgCalendar = New dlgCalendar

            dlgC.pbTop = Me.Top + 85
            dlgC.pbLeft = Me.Left + 65

            dlgC.ShowDialog()
            ' The customer name and code are cleared as soon as the calendar closes, even on
            ' Cancel, while the old date text stays when nothing valid is chosen.
            txtKokyakuCodeText = ""
            txtKokyakuName.Text = ""
            If dlgC.DialogResult = DialogResult.OK AndAlso
                dlgC.sSelectDate.Trim <> "" Then

                '表示用日付取得
                Dim sTmpHiduke As String = DirDateToDispString(dlgC.sSelectDate)
                ' The chosen date is converted for display and accepted only if DateTime.TryParse
                ' can read it. An unparseable result leaves the date box unchanged and does not
                ' refresh the list.
                Dim dtTmp As DateTime
                If DateTime.TryParse(sTmpHiduke, dtTmp) = True Then

                    txtKeisokubi.Text = sTmpHiduke

                    DispKihonIchiran()
                End If
            End If

            dlgC = Nothing

            MsgOut(lblMsg, "INFO", LanguageItemList(531).ToString) 'データの選択をしてください
        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) _
        Handles btnClose.Click
        Me.Close()

    End Sub

    Private Sub btnCloseGrh_Click(sender As Object, e As EventArgs) _
        Handles btnCloseGrh.Click
        Me.Close()

    End Sub

    Private Sub frmGraph_FormClosing(sender As Object, e As FormClosingEventArgs) _
        Handles Me.FormClosing

        Try

            ' SelSaveAlert returning False lets the close go ahead: the selection-save flag is
            ' cleared and the form is disposed. Returning True cancels the close so the user stays
            ' on the form.
            If SelSaveAlert() = False Then
                '選択保存メッセージ
                SelSaveSettingFlgSet(False)

                MyBase.Dispose()
            Else
                e.Cancel = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shared by GridKihon and GridHikaku, so both grids need at least 11 columns or the index
    ''' accesses throw. Columns 0 to 3 and 10 stay visible and read-only, and 4 to 9 are hidden.
    ''' </summary>
    Private Sub GridStyle(ByVal GridIchiran As DataGridView)

        Try
            With GridIchiran

                For Each Col As DataGridViewColumn In .Columns
                    Col.SortMode = DataGridViewColumnSortMode.NotSortable
                Next

                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                ' No new-row line, no row headers, whole-row selection and fixed row heights: rows
                ' can only come from code, and the user picks whole rows.
                .AllowUserToAddRows = False
                .RowHeadersVisible = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .AllowUserToResizeColumns = True
                .AllowUserToResizeRows = False

                '削除
                .Columns(0).ReadOnly = True

                .Columns(1).ReadOnly = True

                '項目
                .Columns(2).ReadOnly = True

                '▼データタイプ
                .Columns(3).ReadOnly = True

                '基通・計算
                .Columns(4).ReadOnly = True
                .Columns(4).Visible = False

                '平均値
                .Columns(5).ReadOnly = True
                .Columns(5).Visible = False

                'SD
                .Columns(6).ReadOnly = True
                .Columns(6).Visible = False

                '誤差① 
                .Columns(7).ReadOnly = True
                .Columns(7).Visible = False

                '誤差② 
                .Columns(8).ReadOnly = True
                .Columns(8).Visible = False

                '誤差③ 
                .Columns(9).ReadOnly = True
                .Columns(9).Visible = False

                '算出タイプ
                .Columns(10).ReadOnly = True
                .Columns(10).Visible = True
                ' Rows size to all their cells, so the wrapped text in columns 1 and 10 makes a
                ' row taller instead of being cut off.
                .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
                .Columns(1).DefaultCellStyle.WrapMode = DataGridViewTriState.True
                .Columns(10).DefaultCellStyle.WrapMode = DataGridViewTriState.True

                'データグリッドビュー汎用スタイル付与
                '●見出しデフォルトフォント
                .ColumnHeadersDefaultCellStyle.Font = New Font("ＭＳ Ｐゴシック", 7, FontStyle.Bold)
                '●画面上セデイフォルトフォント
                .DefaultCellStyle.Font = New Font("ＭＳ Ｐゴシック", 7, FontStyle.Regular)
                '●デフォルト行高
                .RowTemplate.Height = _CELL_ROWS_HEIGHT

            End With

            GridFocusColorChg(GridIchiran, True)

        Catch ex As Exception
            ' The exception is passed up unchanged, so Load's handler shows it and the rest of
            ' Load is skipped.
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Columns 11 and 12 are not touched and keep their designer settings. The listed columns are
    ''' shown read-only as a display of the detail settings.
    ''' </summary>
    Private Sub GridStyleSyousai(ByVal GridIchiran As DataGridView)

        Try
            With GridIchiran

                For Each Col As DataGridViewColumn In .Columns
                    Col.SortMode = DataGridViewColumnSortMode.NotSortable
                Next

                .ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                .AllowUserToAddRows = False
                .RowHeadersVisible = False
                ' Unlike GridStyle, this grid allows only one selected row at a time.
                .MultiSelect = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .AllowUserToResizeColumns = True
                .AllowUserToResizeRows = False

                '名称
                .Columns(0).ReadOnly = True
                .Columns(0).Visible = True

                '整合性率
                .Columns(1).ReadOnly = True
                .Columns(1).Visible = True

                '統計データ
                .Columns(2).ReadOnly = True
                .Columns(2).Visible = True

                '必須
                .Columns(3).ReadOnly = True
                .Columns(3).Visible = True

                '▼項目名
                .Columns(4).ReadOnly = True
                .Columns(4).Visible = True

                '▼データタイプ
                .Columns(5).ReadOnly = True
                .Columns(5).Visible = True

                '最小値
                .Columns(6).ReadOnly = True
                .Columns(6).Visible = True

                '最大値
                .Columns(7).ReadOnly = True
                .Columns(7).Visible = True

                'H/L
                .Columns(8).ReadOnly = True
                .Columns(8).Visible = True

                'DEL
                .Columns(9).ReadOnly = True
                .Columns(9).Visible = True

                '算出タイプ
                .Columns(10).ReadOnly = True
                .Columns(10).Visible = True

                '最頻度
                .Columns(13).ReadOnly = True
                .Columns(13).Visible = True

                '平均値
                .Columns(14).ReadOnly = True
                .Columns(14).Visible = True

                'SD
                .Columns(15).ReadOnly = True
                .Columns(15).Visible = True

                ' Header wrapping is turned on so the line breaks inserted below show as two-line
                ' headers.
                .Columns(1).HeaderCell.Style.WrapMode = DataGridViewTriState.True
                .Columns(10).HeaderCell.Style.WrapMode = DataGridViewTriState.True
                .Columns(13).HeaderCell.Style.WrapMode = DataGridViewTriState.True
                .Columns(14).HeaderCell.Style.WrapMode = DataGridViewTriState.True

                ' String.Insert splits each header at a fixed character position, for example a
                ' header "ABCDEF" with Insert(3) becomes "ABC", a new line, then "DEF". A header
                ' shorter than its position throws, and running this method again would add a
                ' second break.
                .Columns(1).HeaderText = .Columns(1).HeaderText.Insert(2, System.Environment.NewLine)
                .Columns(10).HeaderText = .Columns(10).HeaderText.Insert(3, System.Environment.NewLine)
                .Columns(13).HeaderText = .Columns(13).HeaderText.Insert(3, System.Environment.NewLine)
                .Columns(14).HeaderText = .Columns(14).HeaderText.Insert(2, System.Environment.NewLine)


                'データグリッドビュー汎用スタイル付与
                '●見出しデフォルトフォント
                .ColumnHeadersDefaultCellStyle.Font = New Font("ＭＳ Ｐゴシック", 7, FontStyle.Bold)
                '●画面上セデイフォルトフォント
                .DefaultCellStyle.Font = New Font("ＭＳ Ｐゴシック", 7, FontStyle.Regular)
                '●デフォルト行高
                .RowTemplate.Height = _CELL_ROWS_HEIGHT

            End With

            GridFocusColorChg(GridIchiran, True)

        Catch ex As Exception
            ' As in GridStyle, the error goes on to Load's handler.
            Throw

        End Try

    End Sub

#End Region

End Class
