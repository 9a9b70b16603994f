
' Builds the chart on this form from the measured curves of every string, one string per row of
' GridSyousai. ChartDrawAll turns the check boxes into a display ID from 0 to 5, and that ID picks
' which curve kinds ChartDraw adds as series points and which Y axes are shown. Curve kinds are 0
' for the coordinates as read, 1 for Y multiplied by X, and 2 for the second coordinate set.
' ChartDraw then runs again over all three kinds, this time only to collect value ranges.
' ChartMaxMinCalc and the ChartIdMaxMinCalc helpers snap those ranges to whole numbers and widen
' the axis steps when an axis would need more than 20 of them. The order is fixed: ChartRefresh,
' then the drawing pass, then the range pass, then axis limits and styling, then ChartLegendSet;
' the IV check box handler keeps the dependent check boxes in step.
Partial Public Class frmGraph
    Inherits System.Windows.Forms.Form

    '*************************************************************************************************
    '   グラフ表示設定
    '*************************************************************************************************

#Region "グラフ表示コントロール "

    '--------------------------------------------------------------------------------------------
    '関数名    : グラフ描画設定関数
    '戻り値    :
    '処理     :
    '注意     :
    '--------------------------------------------------------------------------------------------
    Private Sub ChartDrawAll(graDispChg As Boolean)
        ' Runs the whole chart update; graDispChg only decides whether the chart tab is brought to
        ' the front at the end, and any exception is passed on to the caller unchanged.
        Try
            Dim Strmax As Integer                                           '最大ストリング数
            Dim Ptmax As Integer                                            '最大測定点数
            ' Each max starts at 0 and each min at 99999.9; the range pass of ChartDraw overwrites
            ' a pair only when it counts at least one string, so a kind with no data keeps these
            ' seeds.
            Dim SsMaxY1 As Single = 0
            Dim SsMinY1 As Single = 99999.9
            Dim SsMaxY2 As Single = 0
            Dim SsMinY2 As Single = 99999.9
            Dim SsMaxX1 As Single = 0
            Dim SsMinX1 As Single = 99999.9
            Dim SsMaxX2 As Single = 0
            Dim SsMinX2 As Single = 99999.9
            Dim SsMaxX3 As Single = 0
            Dim SsMinX3 As Single = 99999.9
            Dim SsMaxY3 As Single = 0
            Dim SsMinY3 As Single = 99999.9

            Dim sMaxX As Single
            Dim sMinX As Single
            Dim sMaxY As Single
            Dim sMinY As Single

            Dim bLeftAx As Boolean = False
            Dim bRiteAx As Boolean = False

            Dim TmpMaxX As Single = 0
            Dim TmpMinX As Single = 0
            Dim TmpMaxY As Single = 0
            Dim TmpMinY As Single = 0

            Dim sMaxY2_3 As Single = 0

            Dim iGDspID As Integer = 0

            ' Ptmax is only a starting value, because ChartDraw replaces it with each string's own
            ' point count before use.
            Strmax = GridSyousai.RowCount
            Ptmax = 100

            'グラフデータを描画
            If chkKihonData.Checked = True Then
                '基本データと基礎特性あり
                If chkIVTokusei.Checked = True Then
                    ' With basic data and IV: PV gives 5, otherwise Kiso gives 4, otherwise 3; PV
                    ' wins when both PV and Kiso are ticked.
                    If chkPVTokusei.Checked = True Then
                        iGDspID = 5
                    ElseIf chkKisoTokusei.Checked = True Then
                        iGDspID = 4
                    Else
                        iGDspID = 3
                    End If
                Else
                    ' Basic data without IV: only PV counts (ID 2), and Kiso alone leaves the ID
                    ' at 0.
                    If chkPVTokusei.Checked = True Then
                        iGDspID = 2
                    End If
                End If
            Else
                '基本データ無し
                If chkKisoTokusei.Checked = True Then
                    ' Without basic data, Kiso gives 1 ahead of PV's 2, and neither gives 0 even
                    ' when IV is ticked.
                    iGDspID = 1
                ElseIf chkPVTokusei.Checked = True Then
                    iGDspID = 2
                Else
                    iGDspID = 0
                End If
            End If
            ' Runs with the chosen ID before any points are added, since the ChartDraw calls below
            ' only append points to existing series.
            ChartRefresh(Strmax, iGDspID)   '初期化

            ' Drawing pass: each ID draws one or two curve kinds and records which Y axes carry
            ' data; the Ss range variables are passed but not changed here.
            Select Case iGDspID
                Case 5  'Case 1
                    Call ChartDraw(Strmax, Ptmax, 0, 0, SsMaxX1, SsMinX1, SsMaxY1, SsMinY1, False)
                    ' The second kind goes to series 20 onward, so with up to 20 strings the two
                    ' groups of series stay apart.
                    Call ChartDraw(Strmax, Ptmax, 1, 20, SsMaxX2, SsMinX2, SsMaxY2, SsMinY2, False)
                    bLeftAx = True
                    bRiteAx = True
                Case 4  'Case 2
                    Call ChartDraw(Strmax, Ptmax, 0, 0, SsMaxX1, SsMinX1, SsMaxY1, SsMinY1, False)
                    Call ChartDraw(Strmax, Ptmax, 2, 20, SsMaxX3, SsMinX3, SsMaxY3, SsMinY3, False)
                    bLeftAx = True
                Case 3  'Case 6
                    Call ChartDraw(Strmax, Ptmax, 0, 0, SsMaxX1, SsMinX1, SsMaxY1, SsMinY1, False)
                    bLeftAx = True
                Case 2  'Case 4
                    Call ChartDraw(Strmax, Ptmax, 1, 0, SsMaxX2, SsMinX2, SsMaxY2, SsMinY2, False)
                    bRiteAx = True
                Case 1  'Case 7
                    Call ChartDraw(Strmax, Ptmax, 2, 0, SsMaxX3, SsMinX3, SsMaxY3, SsMinY3, False)
                    bLeftAx = True
                ' ID 0 draws nothing and leaves both Y axes marked unused.
                Case 0
            End Select

            ' Range pass for all three kinds whatever the ID; these are the only calls that fill
            ' the Ss max and min variables.
            Call ChartDraw(Strmax, Ptmax, 0, 0, SsMaxX1, SsMinX1, SsMaxY1, SsMinY1, True)
            Call ChartDraw(Strmax, Ptmax, 1, 0, SsMaxX2, SsMinX2, SsMaxY2, SsMinY2, True)
            Call ChartDraw(Strmax, Ptmax, 2, 0, SsMaxX3, SsMinX3, SsMaxY3, SsMinY3, True)

            ' Picks the starting ranges for X and the left Y axis; e.g. for ID 4 with kind 0 X
            ' over 0..40 and kind 2 X over 5..60, X covers 0..60.
            If iGDspID = 5 Then
                TmpMaxY = SsMaxY1
                TmpMinY = SsMinY1
                TmpMaxX = SsMaxX1
                TmpMaxX = Math.Max(TmpMaxX, SsMaxX2)
                TmpMinX = SsMinX1
                TmpMinX = Math.Min(TmpMinX, SsMinX2)
            ElseIf iGDspID = 4 Then
                TmpMaxY = SsMaxY1
                TmpMaxY = Math.Max(TmpMaxY, SsMaxY3)
                TmpMinY = SsMinY1
                TmpMinY = Math.Min(TmpMinY, SsMinY3)
                TmpMaxX = SsMaxX1
                TmpMaxX = Math.Max(TmpMaxX, SsMaxX3)
                TmpMinX = SsMinX1
                TmpMinX = Math.Min(TmpMinX, SsMinX3)
            ElseIf iGDspID = 3 Then
                TmpMaxY = SsMaxY1
                TmpMinY = SsMinY1
                TmpMaxX = SsMaxX1
                TmpMinX = SsMinX1
            ElseIf iGDspID = 2 Then
                ' ID 2 draws only kind 1, yet its left Y range still comes from kind 0 while X
                ' comes from kind 1.
                TmpMaxY = SsMaxY1
                TmpMinY = SsMinY1
                TmpMaxX = SsMaxX2
                TmpMinX = SsMinX2
            ElseIf iGDspID = 1 Then
                TmpMaxY = SsMaxY3
                TmpMinY = SsMinY3
                TmpMaxX = SsMaxX3
                TmpMinX = SsMinX3
            Else
                TmpMaxY = SsMaxY1
                TmpMinY = SsMinY1
                TmpMaxX = SsMaxX1
                TmpMinX = SsMinX1
            End If

            ' The right Y axis always starts from the kind 1 Y range, whatever the ID.
            sMaxY2_3 = SsMaxY2
            Dim sMinY2_3 As Single = SsMinY2

            'X軸グラフ間隔＆最大値
            Dim dlt As Single = chaStDetail.ChartAreas(0).AxisX.Interval
            sMaxX = TmpMaxX                                                  '最大値
            sMinX = TmpMinX                                                  '最小値
            '-------------------------------------------------------------------------------------------------------------
            '計算～画面に表示すべきデータが多い場合(>20点)、再計算を行う
            '-------------------------------------------------------------------------------------------------------------
            Dim sMaxConvX As Single = sMaxX
            Dim sMinConvX As Single = sMinX
            ' Returns the number of steps; e.g. step 1 with values 0..45.2 gives an axis of 0..47
            ' with 47 steps.
            Dim delta As Single = ChartMaxMinCalc(dlt, sMaxX, sMinX, sMaxConvX, sMinConvX)

            ' Over 20 steps: the range is rebuilt from the helper for this ID, and if that still
            ' needs more than 20 steps the step is widened.
            If delta > 20 Then
                ChartIdMaxMinCalcX(iGDspID, sMaxX, sMinX, SsMaxX1, SsMinX1, SsMaxX2, SsMinX2, SsMaxX3, SsMinX3)
                delta = ChartMaxMinCalc(dlt, sMaxX, sMinX, sMaxConvX, sMinConvX)
                If delta > 20 Then
                    ' e.g. 47 steps of 1 gives 47 \ 20 = 2, so the step becomes 2 and the axis
                    ' runs 0..48 in 24 steps; the chart keeps this wider step after the method
                    ' returns.
                    chaStDetail.ChartAreas(0).AxisX.Interval = dlt * Math.Floor(delta \ 20)
                    dlt = chaStDetail.ChartAreas(0).AxisX.Interval
                    ' Only the ByRef limits matter here, so the step count returned is not used.
                    ChartMaxMinCalc(dlt, sMaxX, sMinX, sMaxConvX, sMinConvX)
                End If
            End If
            chaStDetail.ChartAreas(0).AxisX.Maximum = sMaxConvX
            chaStDetail.ChartAreas(0).AxisX.Minimum = sMinConvX

            'Y軸(Left)グラフ間隔＆最大値
            dlt = chaStDetail.ChartAreas(0).AxisY.Interval
            sMaxY = TmpMaxY                                                  '最大値
            sMinY = TmpMinY                                                  '最小値
            '-------------------------------------------------------------------------------------------------------------
            '計算～画面に表示すべきデータが多い場合(>20点)、再計算を行う
            '-------------------------------------------------------------------------------------------------------------
            Dim sMaxConvY As Single = sMaxY
            Dim sMinConvY As Single = sMinY
            delta = ChartMaxMinCalc(dlt, sMaxY, sMinY, sMaxConvY, sMinConvY)
            If delta > 20 Then
                ' For IDs 2 and 0 the helper gives 0..0, so a left axis that needs more than 20
                ' steps collapses to 0 up to one step.
                ChartIdMaxMinCalcY(iGDspID, sMaxY, sMinY, SsMaxY1, SsMinY1, SsMaxY2, SsMinY2, SsMaxY3, SsMinY3)
                delta = ChartMaxMinCalc(dlt, sMaxY, sMinY, sMaxConvY, sMinConvY)
                If delta > 20 Then
                    chaStDetail.ChartAreas(0).AxisY.Interval = dlt * Math.Floor(delta \ 20)
                    dlt = chaStDetail.ChartAreas(0).AxisY.Interval
                    ChartMaxMinCalc(dlt, sMaxY, sMinY, sMaxConvY, sMinConvY)
                End If
            End If
            chaStDetail.ChartAreas(0).AxisY.Maximum = sMaxConvY
            chaStDetail.ChartAreas(0).AxisY.Minimum = sMinConvY

            'Y軸(Rite)グラフ間隔＆最大値
            dlt = chaStDetail.ChartAreas(0).AxisY2.Interval
            sMaxY = sMaxY2_3                                           '最大値
            sMinY = sMinY2_3                                           '最小値
            '-------------------------------------------------------------------------------------------------------------
            '計算～画面に表示すべきデータが多い場合(>20点)、再計算を行う
            '-------------------------------------------------------------------------------------------------------------
            Dim sMaxConvY2 As Single = sMaxY
            Dim sMinConvY2 As Single = sMinY
            delta = ChartMaxMinCalc(dlt, sMaxY, sMinY, sMaxConvY2, sMinConvY2)
            If delta > 20 Then
                ' The Y2 helper keeps kind 1 only for IDs 5 and 2; for the other IDs an over-long
                ' right axis collapses to 0 up to one step.
                ChartIdMaxMinCalcY2(iGDspID, sMaxY, sMinY, SsMaxY1, SsMinY1, SsMaxY2, SsMinY2, SsMaxY3, SsMinY3)
                delta = ChartMaxMinCalc(dlt, sMaxY, sMinY, sMaxConvY2, sMinConvY2)
                If delta > 20 Then
                    chaStDetail.ChartAreas(0).AxisY2.Interval = dlt * Math.Floor(delta \ 20)
                    dlt = chaStDetail.ChartAreas(0).AxisY2.Interval
                    ChartMaxMinCalc(dlt, sMaxY, sMinY, sMaxConvY2, sMinConvY2)
                End If
            End If
            chaStDetail.ChartAreas(0).AxisY2.Maximum = sMaxConvY2
            chaStDetail.ChartAreas(0).AxisY2.Minimum = sMinConvY2

            '軸線の表示
            chaStDetail.ChartAreas(0).AxisY.Enabled = DataVisualization.Charting.AxisEnabled.True
            ' Both Y axes stay enabled; an unused one is hidden only by making its title, grid,
            ' tick marks and labels transparent.
            chaStDetail.ChartAreas(0).AxisY2.Enabled = DataVisualization.Charting.AxisEnabled.True

            '左Y軸表示・非表示
            If bLeftAx = True Then
                chaStDetail.ChartAreas(0).AxisY.TitleForeColor = Color.Black
                chaStDetail.ChartAreas(0).AxisY.MajorGrid.LineColor = Color.Gray
                chaStDetail.ChartAreas(0).AxisY.MajorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Dot
                chaStDetail.ChartAreas(0).AxisY.MajorTickMark.LineColor = Color.Black
                chaStDetail.ChartAreas(0).AxisY.LabelStyle.ForeColor = Color.Black
            Else
                chaStDetail.ChartAreas(0).AxisY.TitleForeColor = Color.Transparent
                chaStDetail.ChartAreas(0).AxisY.MajorGrid.LineColor = Color.Transparent
                chaStDetail.ChartAreas(0).AxisY.MajorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.Dot
                chaStDetail.ChartAreas(0).AxisY.MajorTickMark.LineColor = Color.Transparent
                chaStDetail.ChartAreas(0).AxisY.LabelStyle.ForeColor = Color.Transparent
            End If
            '右Y軸表示・非表示
            If bRiteAx = True Then
                chaStDetail.ChartAreas(0).AxisY2.TitleForeColor = Color.Black
                chaStDetail.ChartAreas(0).AxisY2.MajorGrid.LineColor = Color.Gray
                chaStDetail.ChartAreas(0).AxisY2.MajorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.DashDotDot
                chaStDetail.ChartAreas(0).AxisY2.MajorTickMark.LineColor = Color.Black
                chaStDetail.ChartAreas(0).AxisY2.LabelStyle.ForeColor = Color.Black
            Else
                chaStDetail.ChartAreas(0).AxisY2.TitleForeColor = Color.Transparent
                chaStDetail.ChartAreas(0).AxisY2.MajorGrid.LineColor = Color.Transparent
                chaStDetail.ChartAreas(0).AxisY2.MajorGrid.LineDashStyle = DataVisualization.Charting.ChartDashStyle.DashDotDot
                chaStDetail.ChartAreas(0).AxisY2.MajorTickMark.LineColor = Color.Transparent
                chaStDetail.ChartAreas(0).AxisY2.LabelStyle.ForeColor = Color.Transparent
            End If

            If graDispChg = True Then
                ' Switches the tab control to its second page.
                TabControl1.SelectedIndex = 1
            End If
            ' Receives the grid row count as the string count, not the display ID.
            Call ChartLegendSet(Strmax, iGDspID)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    '--------------------------------------------------------------------------------------------
    '関数名    : グラフレジェンド設定関数
    '戻り値    :
    '処理     :
    '注意     :
    '--------------------------------------------------------------------------------------------
    Private Sub ChartLegendSet(iStNum As Integer, iGDspID As Integer)
        ' Sets the text label from the display ID and the legend picture from the string count.
        Try
            '*******************
            '凡例の設定
            '*******************
            lblLegendTxt.TextAlign = ContentAlignment.BottomCenter
            lblLegendTxt.Visible = True
            Select Case iGDspID
                Case 5  'グラフ 1
                    ' Each drawing ID has its own caption, taken from the language list and
                    ' wrapped in 【】.
                    lblLegendTxt.Text = "【" + clsLanguage.LanguageItemList(539) + "】"
                Case 4  'グラフ 2
                    lblLegendTxt.Text = "【" + clsLanguage.LanguageItemList(540) + "】"
                Case 3  'グラフ 6
                    lblLegendTxt.Text = "【" + clsLanguage.LanguageItemList(541) + "】"
                Case 2  'グラフ 4
                    lblLegendTxt.Text = "【" + clsLanguage.LanguageItemList(542) + "】"
                Case 1  'グラフ 7
                    lblLegendTxt.Text = "【" + clsLanguage.LanguageItemList(543) + "】"
                Case 0
                    lblLegendTxt.Text = ""
                    lblLegendTxt.Visible = False
            End Select

            ' The picture is shown first and hidden only for a count of 0; a count above 20
            ' matches no case, so the picture keeps whatever image it had before.
            pictLegend.Visible = True
            Select Case iStNum
                Case 0
                    pictLegend.Visible = False
                Case 1
                    pictLegend.Image = My.Resources.Legend1
                Case 2
                    pictLegend.Image = My.Resources.Legend2
                Case 3
                    pictLegend.Image = My.Resources.Legend3
                Case 4
                    pictLegend.Image = My.Resources.Legend4
                Case 5
                    pictLegend.Image = My.Resources.Legend5
                Case 6
                    pictLegend.Image = My.Resources.Legend6
                Case 7
                    pictLegend.Image = My.Resources.Legend7
                Case 8
                    pictLegend.Image = My.Resources.Legend8
                Case 9
                    pictLegend.Image = My.Resources.Legend9
                Case 10
                    pictLegend.Image = My.Resources.Legend10
                Case 11
                    pictLegend.Image = My.Resources.Legend11
                Case 12
                    pictLegend.Image = My.Resources.Legend12
                Case 13
                    pictLegend.Image = My.Resources.Legend13
                Case 14
                    pictLegend.Image = My.Resources.Legend14
                Case 15
                    pictLegend.Image = My.Resources.Legend15
                Case 16
                    pictLegend.Image = My.Resources.Legend16
                Case 17
                    pictLegend.Image = My.Resources.Legend17
                Case 18
                    pictLegend.Image = My.Resources.Legend18
                Case 19
                    pictLegend.Image = My.Resources.Legend19
                Case 20
                    pictLegend.Image = My.Resources.Legend20
            End Select

        Catch ex As Exception
            Throw
        End Try
    End Sub

    '--------------------------------------------------------------------------------------------
    '関数名    : Chart描画グリッド区間算出
    '戻り値    :
    '処理     :
    '注意     :
    '--------------------------------------------------------------------------------------------
    Private Function ChartMaxMinCalc(interval As Single, max As Single, min As Single, ByRef maxconv As Single, ByRef minconv As Single)
        ' Gets axis limits that are whole numbers and fall on multiples of the step, and returns
        ' the step count; no return type is declared, so the caller converts the Object result
        ' back to Single.
        Try
            Dim imin As Integer
            Dim imax As Integer
            Dim delta As Single

            ' With no data the minimum keeps its starting value of 99999.9, above the maximum of
            ' 0, and the axis then runs from 0 to one step.
            If min > max Then min = max
            ' The maximum is rounded up and the minimum down, so 2.7..12.3 becomes 2..13.
            maxconv = Math.Ceiling(max)
            minconv = Math.Floor(min)

            ' Works in tenths; \ is integer division, so any fraction is dropped before
            ' Math.Ceiling sees it, and a step whose tenths round to 0 causes a divide-by-zero
            ' that is passed on.
            imax = maxconv * 10
            imin = minconv * 10
            ' e.g. step 1 on 2..13: (130 - 20) \ 10 = 11, plus 1 gives 12 steps, and the maximum
            ' becomes 1 * 12 + 2 = 14.
            delta = Math.Ceiling((imax - imin) \ (interval * 10))
            delta += 1
            ' The maximum is rebuilt from the minimum, so the axis always spans a whole number of
            ' steps with at least one step above the rounded maximum.
            maxconv = interval * delta + minconv
            ChartMaxMinCalc = delta

        Catch ex As Exception
            ' The result is set to 0 here, but the exception is rethrown, so callers never receive
            ' that 0.
            ChartMaxMinCalc = 0
            Throw
        End Try
    End Function

    '--------------------------------------------------------------------------------------------
    '関数名    : ChartMax/Minの最大値、最小値を算出
    '戻り値    :
    '処理     :
    '注意     :
    '--------------------------------------------------------------------------------------------
    Private Sub ChartIdMaxMinCalcX(iGrhDispID As Integer, ByRef max As Single, ByRef min As Single, _
                                  sMaxX1 As Single, sMinX1 As Single, sMaxX2 As Single, sMinX2 As Single, sMaxX3 As Single, sMinX3 As Single)
        ' Uses the same pairing as ChartDrawAll's starting X range, so only ID 0 changes here,
        ' where it resets to 0..0.
        Try
            Select Case iGrhDispID
                Case 5  'Case 1
                    max = sMaxX1
                    max = Math.Max(max, sMaxX2)
                    min = sMinX1
                    min = Math.Min(min, sMinX2)
                Case 4  'Case 2
                    max = sMaxX1
                    max = Math.Max(max, sMaxX3)
                    min = sMinX1
                    min = Math.Min(min, sMinX3)
                Case 3  'Case 6
                    max = sMaxX1
                    min = sMinX1
                Case 2  'Case 4
                    max = sMaxX2
                    min = sMinX2
                Case 1  'Case 7
                    max = sMaxX3
                    min = sMinX3
                Case 0
                    max = 0
                    min = 0
            End Select
        Catch ex As Exception
            Throw
        End Try
    End Sub

    '--------------------------------------------------------------------------------------------
    '関数名    : ChartY軸の最大値、最小値を算出
    '戻り値    :
    '処理     :
    '注意     :
    '--------------------------------------------------------------------------------------------
    Private Sub ChartIdMaxMinCalcY(iGrhDispID As Integer, ByRef max As Single, ByRef min As Single, _
                                  sMaxY1 As Single, sMinY1 As Single, sMaxY2 As Single, sMinY2 As Single, sMaxY3 As Single, sMinY3 As Single)
        ' Matches the starting left Y range except for IDs 2 and 0, which reset to 0..0 here.
        Try
            Select Case iGrhDispID
                Case 5  'Case 1
                    max = sMaxY1
                    min = sMinY1
                Case 4  'Case 2
                    max = sMaxY1
                    max = Math.Max(max, sMaxY3)
                    min = sMinY1
                    min = Math.Min(min, sMinY3)
                Case 3  'Case 6
                    max = sMaxY1
                    min = sMinY1
                Case 2  'Case 4
                    max = 0
                    min = 0
                Case 1  'Case 7
                    max = sMaxY3
                    min = sMinY3
                Case 0
                    max = 0
                    min = 0
            End Select
        Catch ex As Exception
            Throw
        End Try
    End Sub

    '--------------------------------------------------------------------------------------------
    '関数名    : ChartようサブルーチンY2軸の最大値、最小値を算出
    '戻り値    :
    '処理     :
    '注意     :
    '--------------------------------------------------------------------------------------------
    Private Sub ChartIdMaxMinCalcY2(iGrhDispID As Integer, ByRef max As Single, ByRef min As Single, _
                                  sMaxY1 As Single, sMinY1 As Single, sMaxY2 As Single, sMinY2 As Single, sMaxY3 As Single, sMinY3 As Single)
        ' Only IDs 5 and 2 keep the kind 1 range; every other ID resets the right axis range to
        ' 0..0.
        Try
            Select Case iGrhDispID
                Case 5  'Case 1
                    max = sMaxY2
                    min = sMinY2
                Case 4  'Case 2
                    max = 0
                    min = 0
                Case 3  'Case 6
                    max = 0
                    min = 0
                Case 2  'Case 4
                    max = sMaxY2
                    min = sMinY2
                Case 1  'Case 7
                    max = 0
                    min = 0
                Case 0
                    max = 0
                    min = 0
            End Select
        Catch ex As Exception
            Throw
        End Try
    End Sub

    '--------------------------------------------------------------------------------------------
    '関数名    : Chartサブルーチン
    '戻り値    :
    '処理     :
    '注意     :
    '--------------------------------------------------------------------------------------------
    Private Sub ChartDraw(StCounter As Integer, PtCounter As Integer, iChartKind As Integer, iSerOffset As Integer, _
                          ByRef sMaxX As Single, ByRef sMinX As Single, ByRef sMaxY As Single, ByRef sMinY As Single, bMaxCalEn As Boolean)
        ' For each string, loads the points of one curve kind and then either adds them to the
        ' chart or folds them into the range passed back ByRef, depending on bMaxCalEn.
        Try
            Dim XPos() As Double = New Double(1) {}                 '計測結果Ｘ座標
            Dim YPos() As Double = New Double(1) {}                 '計測結果Ｙ座標
            Dim iGCnt As Integer                                    '計測回数
            ' These running values span all strings in this call, so after the loop the ByRef
            ' outputs hold the range over every counted string; the max never drops below 0 and
            ' the min never rises above 99999.9.
            Dim sMaxXw As Single = 0                                '最大値
            Dim sMinXw As Single = 99999.9                          '最小値
            Dim sMaxYw As Single = 0                                '最大値
            Dim sMinYw As Single = 99999.9                          '最小値

            Dim xsd As Single
            Dim ysd As Single
            Dim kidouFlg As Integer

            Dim clsProc As New clsInterpolation     'Cubic Spline補間クラス

            Dim sImax As Integer                        '測定点数
            Dim sPmax As Integer                        '（補間後）表示ポイント数
            Dim sTmpX() As Double = New Double(1) {}    '（補間後）X軸データ
            Dim sTmpY() As Double = New Double(1) {}    '（補間後）Y軸データ

            Dim stc As Integer                          '計算中のストリング番号(0～)

            For stc = 0 To StCounter - 1
                Select Case iChartKind
                    Case 0
                        PtCounter = clsGra.RefSokZahyoPtNum(stc)
                        ' ReDim Preserve gives PtCounter + 1 slots; the arrays are reused from
                        ' string to string, and only the first PtCounter entries are read.
                        ReDim Preserve XPos(PtCounter)
                        ReDim Preserve YPos(PtCounter)

                        For iGCnt = 0 To PtCounter - 1
                            Call clsGra.RefSokZahyo(stc, iGCnt, xsd, ysd)
                            XPos(iGCnt) = xsd       'iexのX/Y座標データに変換
                            YPos(iGCnt) = ysd
                        Next
                    Case 1
                        PtCounter = clsGra.RefSokZahyoPtNum(stc)
                        ReDim Preserve XPos(PtCounter)
                        ReDim Preserve YPos(PtCounter)
                        For iGCnt = 0 To PtCounter - 1
                            Call clsGra.RefSokZahyo(stc, iGCnt, xsd, ysd)
                            XPos(iGCnt) = xsd       'iexのX/Y座標データに変換
                            YPos(iGCnt) = ysd
                            ' Kind 1 plots X against X times Y, e.g. X 30 and Y 8 plot at (30,
                            ' 240).
                            YPos(iGCnt) = YPos(iGCnt) * XPos(iGCnt)
                        Next

                    Case 2
                        ' When cell 12 of the string's row is "1", the points are drawn as zeros
                        ' at the kind 2 point count, without reading the kind 2 coordinates.
                        If GridSyousai.Rows(stc).Cells(12).Value = "1" Then
                            PtCounter = clsGra.RefKizZahyoPtNum(stc)
                            ReDim Preserve XPos(PtCounter)
                            ReDim Preserve YPos(PtCounter)
                            For iGCnt = 0 To PtCounter - 1
                                XPos(iGCnt) = 0
                                YPos(iGCnt) = 0
                            Next
                        Else
                            PtCounter = clsGra.RefKizZahyoPtNum(stc)
                            ReDim Preserve XPos(PtCounter)
                            ReDim Preserve YPos(PtCounter)
                            For iGCnt = 0 To PtCounter - 1
                                Call clsGra.RefKizZahyo(stc, iGCnt, xsd, ysd)
                                XPos(iGCnt) = xsd       'iexのX/Y座標データに変換
                                YPos(iGCnt) = ysd
                            Next
                        End If
                End Select
                '最大値・最小値の算出か描画かを判定
                If bMaxCalEn = True Then
                    ' Cell 12 must parse as an integer, or the exception is passed on; for kind 2,
                    ' any nonzero value leaves the string out of the range.
                    kidouFlg = Integer.Parse(GridSyousai.Rows(stc).Cells(12).Value)
                    If Not (iChartKind = 2 And kidouFlg <> 0) Then
                        For iGCnt = 0 To PtCounter - 1
                            sMaxXw = Math.Max(sMaxXw, XPos(iGCnt))
                            sMinXw = Math.Min(sMinXw, XPos(iGCnt))
                            sMaxYw = Math.Max(sMaxYw, YPos(iGCnt))
                            sMinYw = Math.Min(sMinYw, YPos(iGCnt))
                        Next
                        ' Written after each counted string; if no string is counted, the caller's
                        ' seed values stay.
                        sMaxX = sMaxXw
                        sMinX = sMinXw
                        sMaxY = sMaxYw
                        sMinY = sMinYw
                    End If
                Else
                    ' Interpolation only changes the points on the chart; the CSV below always
                    ' writes the points as read.
                    If chkHokan.Checked = True Then
                        '２点間補間する場合
                        sImax = 2
                        sPmax = clsProc.InterpolationCalZahyoNum(PtCounter, sImax)
                        ReDim Preserve sTmpX(sPmax)                     '補間後のポイント数変更
                        ReDim Preserve sTmpY(sPmax)
                        clsProc.InterpolationExeMain(PtCounter, XPos, YPos, sImax, sPmax, sTmpX, sTmpY)

                        For iGCnt = 0 To sPmax - 1
                            ' The series index is the string number plus the offset, e.g. string 2
                            ' with offset 20 goes to series 22.
                            chaStDetail.Series(iSerOffset + stc).Points.AddXY(sTmpX(iGCnt), sTmpY(iGCnt))       'グラフ追加（補間データ）
                        Next
                    Else
                        '２点間補間しない場合
                        For iGCnt = 0 To PtCounter - 1
                            chaStDetail.Series(iSerOffset + stc).Points.AddXY(XPos(iGCnt), YPos(iGCnt))       'グラフ追加（補間無しデータ）
                        Next
                    End If
                    ' Writes one file per string and kind, and only during the drawing pass.
                    If chkCsvOut.Checked = True Then
                        Dim csv As String
                        csv = [String].Format("{0},{1}", _
                                              "電流", _
                                              "電圧")
                        csv += Environment.NewLine

                        For iGCnt = 0 To PtCounter - 1
                            ' Each row is Y first and then X, matching the 電流,電圧 header order; for
                            ' kind 1 the Y value is the product.
                            csv += _
                                [String].Format("{0},{1}", _
                                                YPos(iGCnt).ToString, _
                                                XPos(iGCnt).ToString)
                            csv += Environment.NewLine
                        Next
                        ' Written to the parent of the startup folder; e.g. the third string of
                        ' kind 1 goes to ST3_1.csv.
                        Dim fileName As String = Application.StartupPath & "\..\" & "ST" & (stc + 1).ToString & "_" & iChartKind.ToString & ".csv"
                        ' The file is overwritten on each run and encoded as Shift_JIS; WriteLine
                        ' adds one more line break after the last row.
                        Dim sw As New System.IO.StreamWriter(fileName, False, System.Text.Encoding.GetEncoding("shift_jis"))
                        sw.WriteLine(csv)
                        sw.Close()
                    End If
                End If
            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Ticking IV also ticks basic data and unticks Kiso, which leads ChartDrawAll to ID 5 with PV
    ''' or ID 3 without it.
    ''' </summary>
    Private Sub chkIVTokusei_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkIVTokusei.CheckedChanged
        Try
            ' While bChkBoxEventMsk is set, the other check boxes are left as they are.
            If bChkBoxEventMsk = False Then
                If chkIVTokusei.Checked = True Then
                    chkKihonData.Checked = True
                    chkKisoTokusei.Checked = False

                    chkKihonData.Visible = True
                    chkKisoTokusei.Visible = True
                    ' With PV also ticked, the basic data and Kiso boxes stay ticked or unticked
                    ' as set above but are hidden.
                    If chkPVTokusei.Checked = True Then
                        chkKihonData.Visible = False
                        chkKisoTokusei.Visible = False
                    End If
                Else
                    chkKihonData.Checked = False
                    chkKisoTokusei.Checked = False

                    chkKihonData.Visible = False
                    chkKisoTokusei.Visible = False
                End If
            End If
            ' Runs even when the mask skips the check box changes.
            Call SelSaveSettingFlgSet(True)
        Catch ex As Exception
            ' Errors are shown to the user here instead of being rethrown, because this is an
            ' event handler.
            MessageBox.Show(ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
