' Handles the graph form's printing, day-by-day paging of a loaded data set, construction of the
' 40 line series on chaStDetail, tab switching and drawing, grid selection colours, and moving
' rows of GridKihonData up or down. BunkatuKihonData splits one CsvData into per-day entries and
' sets pMAXDAY; DayPageControl then moves pCURDAY within 0..pMAXDAY and copies the chosen day into
' csvKihon through copyKihonData. ChartRefresh must run before any data is plotted, because it
' clears the chart and then calls ChartSeriesSet once per index 0 to 39 to rebuild every series.
' The mouse-down handlers share the add/delete flags with KihonHikaKuAddDelEn_Set, and the
' checkbox routines share bChkBoxEventMsk.
Option Explicit On

Imports StringTracerBtypePC.clsDefine
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class frmGraph
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Paints the chart into the rectangle myRec on the print Graphics, then writes the legend
    ''' label's text at (800, 100). The format is centred, so x = 800 is the text's horizontal
    ''' centre, not its left edge. iComFontColor is passed where DrawString takes a Brush.
    ''' </summary>
    Private Sub pd_PrintGraphPage(ByVal gGraGrh As Graphics)

        Try
            Dim strFm As New System.Drawing.StringFormat

            strFm.Alignment = StringAlignment.Center

            chaStDetail.Printing.PrintPaint(gGraGrh, myRec)

            Using fnt As New Font(sComFontType, iComFontSize)
                gGraGrh.DrawString(lblLegendTxt.Text, fnt, iComFontColor, 800, 100, strFm)
            End Using
            strFm.Dispose()

        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Splits pData into one CsvData per calendar day, in the order rows appear, and sets pMAXDAY
    ''' to the last day index. A day ends whenever the yyyyMMdd date differs from the previous row's
    ''' date, so a date that comes back later after another date starts a new entry. With no rows,
    ''' pMAXDAY stays -1 and pDataDay keeps one header-only entry. Returns True only when pMAXDAY
    ''' &gt; 1, that is, three or more day groups. For example, rows dated 0101, 0101, 0102 give
    ''' pMAXDAY = 1 and return False.
    ''' </summary>
    Private Function BunkatuKihonData(ByVal pData As CsvData, ByRef pDataDay() As CsvData) As Boolean

        Dim retflag As Boolean = False

        Dim i As Integer
        Dim j As Integer
        Dim Dtime As String

        pMAXDAY = -1
        ' Empty start value, so the first row never matches and always opens day 0 through the
        ' Else branch.
        Dtime = ""

        ReDim pDataDay(0)

        pDataDay(0).sDtType = pData.sDtType

        pDataDay(0).Header1 = pData.Header1
        pDataDay(0).Header2 = pData.Header2
        pDataDay(0).Header3 = pData.Header3
        pDataDay(0).Header4 = pData.Header4
        pDataDay(0).Header5 = pData.Header5
        pDataDay(0).Header6 = pData.Header6

        j = 0

        For i = 0 To pData.iDtCnt - 1
            ' Same day as the previous row: append at position j inside the current day entry.
            If Dtime = pData.tData(i).dtTime.ToString("yyyyMMdd") Then  '日付が同じ
                ReDim Preserve pDataDay(pMAXDAY).tData(i)
                ' Both branches size tData by the source index i, not j, so a day's array can be
                ' longer than its row count. Readers must use iDtCnt, not the array length.
                ReDim pDataDay(pMAXDAY).tData(i).fData(pData.tData(i).fData.Length)
                pDataDay(pMAXDAY).tData(j).dtTime = pData.tData(i).dtTime
                pDataDay(pMAXDAY).tData(j).fData = pData.tData(i).fData
                j = j + 1
                pDataDay(pMAXDAY).iDtCnt = j
            Else
                ' New day: reset the per-day row counter and copy the headers into the new entry
                ' before its first row is stored.
                Dtime = pData.tData(i).dtTime.ToString("yyyyMMdd")
                j = 0
                pMAXDAY = pMAXDAY + 1
                ReDim Preserve pDataDay(pMAXDAY)

                pDataDay(pMAXDAY).sDtType = pData.sDtType

                pDataDay(pMAXDAY).Header1 = pData.Header1
                pDataDay(pMAXDAY).Header2 = pData.Header2
                pDataDay(pMAXDAY).Header3 = pData.Header3
                pDataDay(pMAXDAY).Header4 = pData.Header4
                pDataDay(pMAXDAY).Header5 = pData.Header5
                pDataDay(pMAXDAY).Header6 = pData.Header6

                ReDim Preserve pDataDay(pMAXDAY).tData(i)
                ReDim pDataDay(pMAXDAY).tData(i).fData(pData.tData(i).fData.Length)
                pDataDay(pMAXDAY).tData(j).dtTime = pData.tData(i).dtTime
                pDataDay(pMAXDAY).tData(j).fData = pData.tData(i).fData
                j = j + 1
                pDataDay(pMAXDAY).iDtCnt = j
            End If
        Next

        If pMAXDAY > 1 Then
            retflag = True
        End If

        Return retflag

    End Function
    ''' <summary>
    ''' Copies headers, row count and each row's time and fData from pDataDay into pData. Returns
    ''' True, or False if any step throws. Each ReDim Preserve resets the upper bound to i, so after
    ''' the loop tData holds exactly iDtCnt rows. When iDtCnt is 0 the loop never runs and any old
    ''' tData rows stay behind while iDtCnt becomes 0.
    ''' </summary>
    Private Function copyKihonData(ByVal pDataDay As CsvData, ByRef pData As CsvData)

        copyKihonData = True

        Try

            pData.sDtType = pDataDay.sDtType

            pData.Header1 = pDataDay.Header1
            pData.Header2 = pDataDay.Header2
            pData.Header3 = pDataDay.Header3
            pData.Header4 = pDataDay.Header4
            pData.Header5 = pDataDay.Header5
            pData.Header6 = pDataDay.Header6

            pData.iDtCnt = pDataDay.iDtCnt

            Dim i As Integer

            For i = 0 To pDataDay.iDtCnt - 1
                ReDim Preserve pData.tData(i)
                ReDim pData.tData(i).fData(pDataDay.tData(i).fData.Length)
                pData.tData(i).dtTime = pDataDay.tData(i).dtTime
                pData.tData(i).fData = pDataDay.tData(i).fData
            Next

        Catch ex As Exception
            copyKihonData = False
        End Try

    End Function
    ''' <summary>
    ''' Moves the current day by iAction (for example -1 or +1) and loads that day into csvKihon.
    ''' Going past either end clamps pCURDAY, shows an error and returns False without reloading.
    ''' For example, pCURDAY = 0 with iAction = -1 becomes -1, is reset to 0, and shows message 347.
    ''' </summary>
    Private Function DayPageControl(ByVal iAction As Integer) As Boolean

        DayPageControl = False
        ' Clears any earlier message before the move, so only the result of this move is left on
        ' the label.
        MsgOut(lblMsg, "INFO", "")

        pCURDAY += iAction

        If pCURDAY < 0 Then
            pCURDAY = 0
            MsgOut(lblMsg, "ERR", CStr(clsLanguage.LanguageItemList(347)))
        ElseIf pCURDAY > pMAXDAY Then
            pCURDAY = pMAXDAY
            MsgOut(lblMsg, "ERR", CStr(clsLanguage.LanguageItemList(348)))
        Else
            copyKihonData(pcsvKihonDay(pCURDAY), csvKihon)
            DayPageControl = True
        End If

    End Function
    ''' <summary>
    ''' Sets the label colour by mode (ERR red, INFO blue, anything else black) and then its text.
    ''' The INFO call with an empty string is how the message is cleared.
    ''' </summary>
    Public Sub MsgOut(ByVal objMsg As Label, ByVal sMode As String, ByVal sMsg As String)
        Select Case sMode
            Case "ERR"
                objMsg.ForeColor = Color.Red
            Case "INFO"
                objMsg.ForeColor = Color.Blue
            Case Else
                objMsg.ForeColor = Color.Black
        End Select
        objMsg.Text = sMsg
    End Sub

    ''' <summary>
    ''' Rebuilds the chart from scratch: it removes all legends and series, sets intervals and
    ''' dotted grids on the X, Y and Y2 axes, and adds one series per index 0 to 39. The series at
    ''' index n in chaStDetail.Series is station n, because they are added in that order.
    ''' </summary>
    Public Sub ChartRefresh(ByVal StDispNum As Integer, ByVal iGrhDid As Integer)

        Try
            Dim legend As Legend
            legend = New Legend

            Dim i As Integer

            chaStDetail.Legends.Clear()
            chaStDetail.Series.Clear()


            chaStDetail.ChartAreas.Item(0).BackColor = Color.White
            chaStDetail.ChartAreas.Item(0).AxisX.Interval = 50
            chaStDetail.ChartAreas.Item(0).AxisY.Interval = 1
            chaStDetail.ChartAreas.Item(0).AxisY2.Interval = 100

            legend.BackColor = Color.Transparent
            legend.ForeColor = Color.Black
            ' ChartSeriesSet binds each series to a legend with this exact name, so the legend is
            ' added before the series. The legend starts disabled, so IsVisibleInLegend takes
            ' effect only once it is enabled.
            legend.Name = "Legend_IVtok"
            legend.Enabled = False
            chaStDetail.Legends.Add(legend)


            chaStDetail.ChartAreas(0).AxisX.MajorGrid.LineColor = Color.Gray
            chaStDetail.ChartAreas(0).AxisX.MajorGrid.LineDashStyle = ChartDashStyle.Dot
            chaStDetail.ChartAreas(0).AxisX.MajorGrid.LineWidth = 1

            chaStDetail.ChartAreas(0).AxisY.MajorGrid.LineColor = Color.Gray
            chaStDetail.ChartAreas(0).AxisY.MajorGrid.LineDashStyle = ChartDashStyle.Dot
            chaStDetail.ChartAreas(0).AxisY.MajorGrid.LineWidth = 1

            chaStDetail.ChartAreas(0).AxisY2.MajorGrid.LineColor = Color.Gray
            chaStDetail.ChartAreas(0).AxisY2.MajorGrid.LineDashStyle = ChartDashStyle.DashDotDot
            chaStDetail.ChartAreas(0).AxisY2.MajorGrid.LineWidth = 1

            For i = 0 To 39
                ChartSeriesSet(i, StDispNum, iGrhDid)
            Next

        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Builds the series for station iStNum. Line style comes from iStNum \ 4 and colour from
    ''' iStNum Mod 4, so every group of four stations shares a dash style and cycles blue, black,
    ''' red, green. Example: 13 gives 13 \ 4 = 3 (Dash, width 2) and 13 Mod 4 = 1 (Black). Indexes
    ''' 20 to 39 repeat the styles of 0 to 19, because cases 5 to 9 match 0 to 4.
    ''' </summary>
    Public Sub ChartSeriesSet(ByVal iStNum As Integer, ByVal StDispNum As Integer, ByVal iGrhDid As Integer)

        Try

            Dim m_Series As New Series
            Dim iLineWChk As Integer
            Dim iColorChk As Integer

            iLineWChk = iStNum \ 4     'ライン種類　4本毎にLineを変える。
            iColorChk = iStNum Mod 4    '色変化　0~3　色変わり

            m_Series.ChartArea = "ChartArea1"
            m_Series.ChartType = DataVisualization.Charting.SeriesChartType.Line

            Select Case iLineWChk

                Case 0, 5
                    m_Series.BorderDashStyle = ChartDashStyle.Solid
                    m_Series.BorderWidth = 1

                Case 1, 6
                    m_Series.BorderDashStyle = ChartDashStyle.Dot
                    m_Series.BorderWidth = 2

                Case 2, 7
                    m_Series.BorderDashStyle = ChartDashStyle.DashDot
                    m_Series.BorderWidth = 1

                Case 3, 8
                    m_Series.BorderDashStyle = ChartDashStyle.Dash
                    m_Series.BorderWidth = 2

                Case 4, 9
                    m_Series.BorderDashStyle = ChartDashStyle.Solid
                    m_Series.BorderWidth = 3

            End Select

            Select Case iColorChk

                Case 0
                    m_Series.Color = Color.Blue
                Case 1
                    m_Series.Color = Color.Black
                Case 2
                    m_Series.Color = Color.Red
                Case 3
                    m_Series.Color = System.Drawing.Color.FromArgb(0, 192, 0)

            End Select

            ' Chooses the Y axis by graph kind. For kind 5, stations 0 to 19 use the primary axis
            ' and 20 to 39 the secondary, which separates series that otherwise look the same.
            ' Kind 0 and any unlisted value leave the series' default axis.
            Select Case iGrhDid
                Case 5
                    If iStNum < 20 Then
                        m_Series.YAxisType = DataVisualization.Charting.AxisType.Primary
                    Else
                        m_Series.YAxisType = DataVisualization.Charting.AxisType.Secondary
                    End If
                Case 4
                    m_Series.YAxisType = DataVisualization.Charting.AxisType.Primary
                Case 3
                    m_Series.YAxisType = DataVisualization.Charting.AxisType.Primary
                Case 2
                    m_Series.YAxisType = DataVisualization.Charting.AxisType.Secondary
                Case 1
                    m_Series.YAxisType = DataVisualization.Charting.AxisType.Primary
                Case 0
            End Select

            m_Series.Legend = "Legend_IVtok"

            m_Series.LegendText = CStr(clsLanguage.LanguageItemList(544) + (iStNum + 1).ToString)     'ST、Status (i+1): & iStNum

            ' Only stations below StDispNum are listed in the legend. Both other branches hide the
            ' entry.
            If (iStNum < StDispNum) Then
                m_Series.IsVisibleInLegend = True
            ElseIf (iStNum > 39) Then
                m_Series.IsVisibleInLegend = False
            Else
                m_Series.IsVisibleInLegend = False
            End If

            chaStDetail.Series.Add(m_Series)


        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Runs before the tab changes, so setting e.Cancel keeps the current tab. Entering tab 1 calls
    ''' CheckBoxCopy with False and redraws the chart. Entering tab 0 calls CheckBoxCopy with True.
    ''' Both then refresh the reference-calculation message, each on its own tab's label.
    ''' </summary>
    Private Sub TabControl1_Selecting(ByVal sender As Object, ByVal e As TabControlCancelEventArgs) Handles TabControl1.Selecting

        Try

            If e.TabPageIndex = 1 Then
                '基本/幅設定
                '基本/幅設定は、
                '　　　１．ChartDispSelをしないと比較表示が表示されない。
                '　　　２．先にグラフ表示してから変更すると比較が表示されない
                '　　　また、基本/幅設定でグラフに影響を与えることが不可能に近いので、
                '　　　ChartSel(ChartDispSel)を行っている場合にグラフ設定を行えるようにする。
                If bChartDispSelEn = False Then
                    MsgOut(lblMsg, "INFO", CStr(clsLanguage.LanguageItemList(526)))
                    'ChartSelectとstring(string(hex))選択をしてください
                    e.Cancel = True
                Else
                    CheckBoxCopy(False)
                    ChartDrawAll(False)
                    KizyunCalErrMsg(chkKisoTokusei.Checked, lblMsgChart, iKizunCalCmp)
                End If


            ElseIf e.TabPageIndex = 0 Then
                '基本設定
                '基本設定でのグラフ表示は、init_KihonDataSetei(false)でおこなう
                CheckBoxCopy(True)

                '基準/幅設定の判定呼び出し
                KizyunCalErrMsg(chkKisoTokuseiSetei.Checked And Not chkKihonDataSetei.Checked, lblMsg, iKizunCalCmp)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the selection colours of one grid. False restores the system highlight. True makes
    ''' selected cells look unselected. For GridKihonData this is done per row: the row's selection
    ''' back colour is light blue when column 19 holds "1" and white for any other value. The grid
    ''' therefore needs at least 20 columns.
    ''' </summary>
    Private Sub GridFocusColorChg(GridData As DataGridView, bChgColor As Boolean)

        Try
            If GridData.Name = "GridKihonData" Then
                If bChgColor = True Then
                    Dim i As Integer

                    For i = 0 To (GridData.RowCount - 1)

                        GridData.Rows(i).DefaultCellStyle.SelectionForeColor = System.Drawing.SystemColors.ControlText

                        ' Compared as Object against a string, so "1" and "0" must be stored
                        ' exactly as such. Empty cells fall to the white branch.
                        If GridData.Rows(i).Cells(19).Value = "1" Then
                            GridData.Rows(i).DefaultCellStyle.SelectionBackColor = Color.LightBlue

                        ElseIf GridData.Rows(i).Cells(19).Value = "0" Then
                            GridData.Rows(i).DefaultCellStyle.SelectionBackColor = Color.White

                        Else
                            GridData.Rows(i).DefaultCellStyle.SelectionBackColor = Color.White

                        End If

                    Next

                Else
                    Dim i As Integer

                    For i = 0 To (GridData.RowCount - 1)

                        GridData.Rows(i).DefaultCellStyle.SelectionBackColor = System.Drawing.SystemColors.Highlight
                        GridData.Rows(i).DefaultCellStyle.SelectionForeColor = System.Drawing.SystemColors.HighlightText

                    Next
                End If

            Else
                If bChgColor = True Then
                    GridData.DefaultCellStyle.SelectionBackColor = System.Drawing.SystemColors.Window
                    GridData.DefaultCellStyle.SelectionForeColor = System.Drawing.SystemColors.ControlText
                Else
                    GridData.DefaultCellStyle.SelectionBackColor = System.Drawing.SystemColors.Highlight
                    GridData.DefaultCellStyle.SelectionForeColor = System.Drawing.SystemColors.HighlightText
                End If

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    '2019/1/22
    '基本マウスダウン設定
    Private Sub GridKihon_MouseDown(sender As Object, e As MouseEventArgs) Handles GridKihon.MouseDown

        Try
            GridFocusColorChg(GridKihon, False)      '現在フォーカスされたデータグリッドビュー
            GridFocusColorChg(GridHikaku, True)       '比較データグリッドビュー
            GridFocusColorChg(GridKihonData, True)    '記録データグリッドビュー


            '2019/12/24
            KihonHikaKuAddDelEn_Set(0)


        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Same as the GridKihon handler with the roles swapped: this grid keeps the highlight, and
    ''' grid number 1 enables only the comparison add action.
    ''' </summary>
    Private Sub GridHikaku_MouseDown(sender As Object, e As MouseEventArgs) Handles GridHikaku.MouseDown

        Try
            GridFocusColorChg(GridKihon, True)
            GridFocusColorChg(GridHikaku, False)
            GridFocusColorChg(GridKihonData, True)

            '2019/12/24
            KihonHikaKuAddDelEn_Set(1)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub
    ''' <summary>
    ''' Whenever the scroll bar is hidden, it is placed again along the grid's inside right edge, 1
    ''' pixel in from the top and right and 2 pixels shorter than the client area, and shown again.
    ''' Show raises this event again, but Visible is then True, so nothing is repeated.
    ''' </summary>
    Private Sub vsBarKihon_VisibleChanged(sender As Object, e As EventArgs)

        Try

            Dim iPosOffset As Integer

            If vsBarKihon.Visible = False Then

                iPosOffset = 2

                vsBarKihon.Location = New Point(GridKihon.ClientRectangle.Width - vsBarKihon.Width - 1, 1)
                vsBarKihon.Size = New Size(vsBarKihon.Width, GridKihon.ClientRectangle.Height - iPosOffset)
                vsBarKihon.Show()

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub
    ''' <summary>
    ''' Same re-placing as vsBarKihon, applied to the scroll bar over GridHikaku.
    ''' </summary>
    Private Sub vsBarHikaku_VisibleChanged(sender As Object, e As EventArgs)     '20191224

        Try

            Dim iPosOffset As Integer

            If vsBarHikaku.Visible = False Then

                iPosOffset = 2

                vsBarHikaku.Location = New Point(GridHikaku.ClientRectangle.Width - vsBarHikaku.Width - 1, 1)
                vsBarHikaku.Size = New Size(vsBarHikaku.Width, GridHikaku.ClientRectangle.Height - iPosOffset)
                vsBarHikaku.Show()

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub
    ''' <summary>
    ''' Resets both sets of option checkboxes (settings tab and chart tab) and hides them with their
    ''' ratio labels. The Checked changes happen while bChkBoxEventMsk is True, so any
    ''' CheckedChanged events they raise see the mask set. Visibility changes don't raise those
    ''' events and stay outside the mask.
    ''' </summary>
    Private Sub TokuseiChkInit()

        Try
            bChkBoxEventMsk = True
            chkIVTokuseiSetei.Checked = True
            chkPVTokuseiSetei.Checked = False
            chkKihonDataSetei.Checked = True
            chkKisoTokuseiSetei.Checked = False
            chkCsvOut.Checked = False
            bChkBoxEventMsk = False
            chkIVTokuseiSetei.Visible = False
            chkPVTokuseiSetei.Visible = False
            chkKihonDataSetei.Visible = False
            chkKisoTokuseiSetei.Visible = False
            chkCsvOut.Visible = False
            lblSaidaiHirituSetei.Visible = False
            lblSaidaiHirituMidasiSetei.Visible = False
            lblSaidaiHirituTaniSetei.Visible = False

            bChkBoxEventMsk = True
            chkIVTokusei.Checked = False
            chkPVTokusei.Checked = False
            chkKihonData.Checked = False
            chkKisoTokusei.Checked = False
            chkHokan.Checked = False
            bChkBoxEventMsk = False
            chkIVTokusei.Visible = False
            chkPVTokusei.Visible = False
            chkKihonData.Visible = False
            chkKisoTokusei.Visible = False
            chkHokan.Visible = False
            lblSaidaiHiritu.Visible = False
            lblSaidaiHirituMidasi.Visible = False
            lblSaidaiHirituTani.Visible = False

        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Shows the IV and PV checkboxes. The base-data and reference checkboxes are only shown when
    ''' PV is unchecked, and they are never hidden here when PV is checked. Interpolation and CSV
    ''' output stay hidden.
    ''' </summary>
    Private Sub TokuseiChkVisible()

        Try
            chkIVTokuseiSetei.Visible = True
            chkPVTokuseiSetei.Visible = True

            If chkPVTokuseiSetei.Checked = False Then
                chkKihonDataSetei.Visible = True
                chkKisoTokuseiSetei.Visible = True
            End If

            chkHokan.Visible = False '2021/1/18
            chkCsvOut.Visible = False '2021/1/18

        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' OwnerDrawFixed makes TabControl1 raise DrawItem, so tabs are painted by TabControl1_DrawItem
    ''' instead of the system. Every tab is fixed at 80 by 20 pixels.
    ''' </summary>
    Private Sub TabControl1_Init()
        Try
            Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
            Me.TabControl1.ItemSize = New Size(80, 20)
            Me.TabControl1.DrawMode = TabDrawMode.OwnerDrawFixed
        Catch ex As Exception
            Throw
        End Try
    End Sub
    '描画処理
    '描画イベント
    Private Sub TabControl1_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs) Handles TabControl1.DrawItem
        Try
            ' Draws one tab header. The selected tab is white text on steel blue and the others
            ' use system control colours, with the text centred both ways in the tab bounds.
            Dim tab As TabControl = DirectCast(sender, TabControl)

            Dim txt As String = tab.TabPages(e.Index).Text

            '選択されているか調べ、色を決定する
            Dim foreBrush, backBrush As Brush
            If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
                foreBrush = Brushes.White
                backBrush = Brushes.SteelBlue
            Else
                foreBrush = SystemBrushes.ControlText
                backBrush = SystemBrushes.Control
            End If

            'StringFormatの作成
            Dim sf As New System.Drawing.StringFormat
            sf.Alignment = StringAlignment.Center
            sf.LineAlignment = StringAlignment.Center

            '背景色の描画
            e.Graphics.FillRectangle(backBrush, e.Bounds)

            '文字列の描画
            e.Graphics.DrawString(txt, e.Font, foreBrush, e.Bounds, sf)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)


        End Try

    End Sub

    'KihonHikaKuAddDelEn_ini
    Private Sub KihonHikaKuAddDelEn_Init()

        Try
            bKihonAddEn = False
            bHikakuAddEn = False
            bKihonDelEn = False

        Catch ex As Exception
            Throw
        End Try

    End Sub
    '2019/12/24
    Private Sub KihonHikaKuAddDelEn_Set(iGridNo As Object)

        Try
            Select Case iGridNo
                Case 0

                    bKihonAddEn = True
                    bHikakuAddEn = False
                    bKihonDelEn = False
                Case 1

                    bKihonAddEn = False
                    bHikakuAddEn = True
                    bKihonDelEn = False
                Case 2

                    bKihonAddEn = False
                    bHikakuAddEn = False
                    bKihonDelEn = True
            End Select

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Moves the selected GridKihonData row one place down.
    ''' </summary>
    Private Sub btnKihonPosDn_Click(sender As Object, e As EventArgs) Handles btnKihonPosDn.Click

        Try

            KihonDataRowChg(1)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Moves the selected GridKihonData row one place up.
    ''' </summary>
    Private Sub btnKihonPosUp_Click(sender As Object, e As EventArgs) Handles btnKihonPosUp.Click

        Try

            KihonDataRowChg(-1)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Deselects every selected row and keeps the index of the last one enumerated, so only one row
    ''' is moved even when several are selected. With no selection, iGridRowNum stays 0 and row 0 is
    ''' the one moved. The judgement grid is redrawn afterwards in every case, including when the
    ''' move stops at an edge.
    ''' </summary>
    Private Sub KihonDataRowChg(iChgDist As Integer)

        Dim iGridRowNum As Integer
        Dim row As DataGridViewRow

        Try
            For Each row In GridKihonData.SelectedRows
                iGridRowNum = row.Index
                GridKihonData.Rows(iGridRowNum).Selected = False
            Next
            KihonDataRowChgCom(iGridRowNum, iChgDist)

            Call st1000_500JdgGridDisp()

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Swaps the values of row iChgRowNum with the row iChgDist away, moves the selection with it
    ''' and scrolls to it. Moving down from the last row, up from row 0, or any step other than +1
    ''' or -1 only reselects the row and returns.
    ''' </summary>
    Private Sub KihonDataRowChgCom(iChgRowNum As Integer, iChgDist As Integer)

        Dim i As Integer
        Dim iMaxRowCount As Integer
        Dim iColumnCount As Integer
        Dim sData() As String ' 変数定義

        Try

            i = 0
            iMaxRowCount = 0                                        'データグリッドビュー行数
            iColumnCount = 0                                        'カラム数
            iColumnCount = GridKihonData.ColumnCount
            ' Sized one larger than the column count. Index 0 is never used, because column 0 is
            ' not swapped.
            ReDim sData(0 To iColumnCount)                          ' 要素数カラム数
            iMaxRowCount = GridKihonData.RowCount                   'データグリッドビュー行

            If iChgDist = 1 Then
                If iChgRowNum >= iMaxRowCount - 1 Then
                    GridKihonData.Rows(iChgRowNum).Selected = True

                    Exit Sub


                End If
            ElseIf iChgDist = -1 Then
                If iChgRowNum <= 0 Then
                    GridKihonData.Rows(iChgRowNum).Selected = True

                    Exit Sub


                End If
            Else
                GridKihonData.Rows(iChgRowNum).Selected = True

                Exit Sub
            End If

            ' Column 0 stays with its row position while columns 1 onward move. Columns 2 to 5 are
            ' also passed in pairs to KihonDataRowChgParChg before their values are exchanged.
            For i = 1 To iColumnCount - 1
                If i >= 2 And i <= 5 Then '2コールバック、５ポーリング数
                    KihonDataRowChgParChg(GridKihonData.Rows(iChgRowNum).Cells(i), GridKihonData.Rows(iChgRowNum + iChgDist).Cells(i))
                End If
                ' The value read through CStr becomes a String in the other row, whatever its type
                ' was before.
                sData(i) = CStr(GridKihonData.Rows(iChgRowNum + iChgDist).Cells(i).Value)
                GridKihonData.Rows(iChgRowNum + iChgDist).Cells(i).Value = GridKihonData.Rows(iChgRowNum).Cells(i).Value
                GridKihonData.Rows(iChgRowNum).Cells(i).Value = CObj(sData(i))
            Next

            GridKihonData.Rows(iChgRowNum).Selected = False
            GridKihonData.Rows(iChgRowNum + iChgDist).Selected = True

            ' Moving row 5 up selects row 4 and scrolls so row 4 is first. Moving row 5 down
            ' selects row 6 and makes row 5 first, so the moved row stays in view either way.
            If (iChgDist = -1) Then
                GridKihonData.FirstDisplayedScrollingRowIndex = GridKihonData.Rows(iChgRowNum).Index - 1
            Else
                GridKihonData.FirstDisplayedScrollingRowIndex = GridKihonData.Rows(iChgRowNum).Index
            End If

            ' Refreshes the detail view from the moved data. The argument is True only when the
            ' reference option is checked and base data is not.
            Call DispSyousai(chkKisoTokuseiSetei.Checked And Not chkKihonDataSetei.Checked)

        Catch ex As Exception
            Throw
        End Try

    End Sub


End Class
