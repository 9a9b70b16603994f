''' <summary>G1-G4, G6: the graph screen through frmGraph and clsGraph.</summary>
Public Class GraphTests

    ''' <summary>A customer with two measurements (panel model P-250), as the user has after assignment.</summary>
    Private Sub Customer(Optional stcRow As String = "", Optional irradiance2 As String = "900", Optional temperature2 As String = "50")
        ' Writes two measurements for customer 0001: 1000S100 on 20261201 with the default
        ' conditions (irradiance 800 and temperature 45 in the expected values below) and 1100S200
        ' on 20261202 with the given irradiance2 and temperature2; stcRow can give the first file
        ' its own STC row.
        Reset()
        WriteUtf8(P("DATA", "MAKER.CSV"), """0001"",""Maker"",")
        WriteUtf8(P("DATA", "PANEL.CSV"), """P-250"",""0001"",""0.005"",""-0.12"",""0.4"",""0.0012"",")
        WriteUtf8(P("DATA", "USER.CSV"), UserRow("0001", "Yamada", "ﾔﾏﾀﾞ", "0001", "P-250"))
        WriteUtf8(P("DATA", "DATA.CSV"), DataRow("0001", "20261201", "1000S100.CSV"), DataRow("0001", "20261202", "1100S200.CSV"))
        WriteMeasurement(P("CSV", "20261201", "1000S100.CSV"), stcRow:=stcRow)
        WriteMeasurement(P("CSV", "20261202", "1100S200.CSV"), irradiance:=irradiance2, temperature:=temperature2)
        Reload()
    End Sub

    ''' <summary>
    ''' Opens the graph screen and picks customer 0001, so GridKihon lists that customer's two
    ''' measurements.
    ''' </summary>
    Private Function OpenWithCustomer() As frmGraph
        Dim f As New frmGraph
        f.Show()
        PickCustomer(f.btnKokyakuShow, "0001", "Yamada")
        Return f
    End Function

    ''' <summary>Picks a row of a list with the mouse (which arms its add button) and presses the button.</summary>
    Private Sub AddRow(grid As DataGridView, button As Button, row As Integer)
        ' The mouse press lands 5 pixels inside cell (1, row), so the hit test selects that row;
        ' the assertion confirms this before the add button is pressed.
        Dim r = grid.GetCellDisplayRectangle(1, row, False)
        Raise(grid, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, r.X + 5, r.Y + 5, 0))
        Assert.True(grid.Rows(row).Selected)
        button.PerformClick()
    End Sub

    ''' <summary>
    ''' Adds both measurements in turn, giving two rows in GridKihonData and four in GridSyousai.
    ''' </summary>
    Private Function Both() As frmGraph
        Dim f = OpenWithCustomer()
        AddRow(f.GridKihon, f.btnKihonAdd, 0)
        AddRow(f.GridKihon, f.btnKihonAdd, 1)
        Return f
    End Function

    <Fact>
    Public Sub CustomerMeasurements_DetailList_StcValues_AndCurves()
        Customer()
        Dim f = OpenWithCustomer()
        Assert.Equal(2, f.GridKihon.RowCount)
        AddRow(f.GridKihon, f.btnKihonAdd, 0)
        AddRow(f.GridKihon, f.btnKihonAdd, 1)
        Assert.Equal(2, f.GridKihonData.RowCount)
        Assert.Equal(4, f.GridSyousai.RowCount)                          ' ST1 and ST2 of both files
        Assert.Equal("8.00", f.GridSyousai.Rows(0).Cells(4).Value)       ' measured Isc

        ' Ticking the STC curve while the measured data is shown rebuilds the list once.
        f.chkKisoTokuseiSetei.Checked = True
        ' Ticking the STC box still leaves four detail rows, so the list was rebuilt rather than
        ' added to.
        Assert.Equal(4, f.GridSyousai.RowCount)
        Using m As New ModalAnswer()
            ' Drawing must raise no message, and it switches to the graph tab (index 1).
            f.btnGraphDisp.PerformClick()
            Assert.Empty(m.Messages)
        End Using
        Assert.Equal(1, f.TabControl1.SelectedIndex)
        ' Eight non-empty series: the four measured I-V curves and their four STC curves.
        Assert.Equal(8, f.chaStDetail.Series.Where(Function(s) s.Points.Count > 0).Count())   ' I-V and STC
        ' The legend named by the first series must exist in the chart.
        Assert.Contains(f.chaStDetail.Legends, Function(l) l.Name = f.chaStDetail.Series(0).Legend)

        ' Smoothing puts a point between each two measured points, along the whole curve.
        f.chkHokan.Checked = True
        Using m As New ModalAnswer()
            ' With smoothing on, the ten measured points become 19, one midpoint in each of the
            ' nine gaps; point 17 must lie halfway between points 16 and 18 on both axes.
            f.btnGraphDraw.PerformClick()
            Assert.Empty(m.Messages)
        End Using
        Dim pts = f.chaStDetail.Series(0).Points
        Assert.Equal(19, pts.Count)
        Assert.Equal((pts(16).XValue + pts(18).XValue) / 2, pts(17).XValue, 3)
        Assert.Equal((pts(16).YValue + pts(18).YValue) / 2, pts(17).YValue, 3)
        f.chkHokan.Checked = False

        f.chkKihonDataSetei.Checked = False                              ' the list shows the STC values
        Assert.Equal("9.91", f.GridSyousai.Rows(0).Cells(4).Value)       ' 8 + 8*(1000/800-1) + 0.005*(25-45) at 1.9 V, carried to V = 0
        Assert.Equal("8.78", f.GridSyousai.Rows(2).Cells(4).Value)       ' 8 + 8*(1000/900-1) + 0.005*(25-50) at 3.0 V, carried to V = 0
        ' Column 12 holds the error code; 0 means valid irradiance and temperature were used for
        ' the conversion.
        Assert.Equal("0", f.GridSyousai.Rows(0).Cells(12).Value)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub SetDataKiso_FollowsTheProcedureOneCorrection_WithTheFilesStcRow()
        ' STC row of the file: No 1, alpha 0.004, beta -0.1, Rs 0.5, K 0.00125, 2 in series, 3 in parallel.
        Customer(stcRow:="1,0.004,-0.1,0.5,0.00125,2,3,8.5,420,MOD,7.9,330")
        ' The expected curve is computed by hand below from the file's own STC row and compared
        ' point by point with what clsGraph produced.
        Dim f = Both()
        ' clsGra is private, so reflection reads it from the form.
        Dim gra = CType(GetType(frmGraph).GetField("clsGra", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), clsGraph)
        ' The same values as the stcRow written into the file, so the coefficients used below
        ' match the ones the screen used.
        Dim stc As New clsSTCData({"1", "0.004", "-0.1", "0.5", "0.00125", "2", "3", "8.5", "420", "MOD", "7.9", "330"})
        Dim csv As New clsDefine.CsvData
        Assert.True(gra.csvSokteiDatRead(csv, "S1", "20261201", "1000S100.CSV"))
        ' g and t are the irradiance and temperature in the file; isc1 is the current of the last
        ' point (index 9), used as the measured short-circuit current.
        Dim g = 800.0, t = 45.0, isc1 = csv.tData(9).fData(0)
        Dim v2(9), i2(9) As Double
        For j = 0 To 9
            Dim i1 As Double = csv.tData(j).fData(0), v1 As Double = csv.tData(j).fData(1)
            ' Current is scaled to 1000 and shifted by the coefficient times (25 - T); if isc1 is
            ' 8.00, as the detail list shows, a point gains 8*(1000/800-1) = 2 and then
            ' 0.004*(25-45) = -0.08.
            i2(j) = i1 + isc1 * (1000 / g - 1) + CSng(stc.Tanraku) * (25 - t)
            ' Voltage drops by the series term times the change in current and by the curve term
            ' times I2*(25 - T), then is shifted by the open-circuit coefficient times (25 - T).
            v2(j) = v1 - CSng(stc.Tyokuretu) * (i2(j) - i1) - CSng(stc.Kyokusen) * i2(j) * (25 - t) + CSng(stc.Kaihou) * (25 - t)
        Next
        ' The end points are moved along the converted curve onto the axes.
        Dim voc = v2(0) - i2(0) * (v2(1) - v2(0)) / (i2(1) - i2(0))
        ' Voc extends the line through the first two converted points down to I = 0, and Isc
        ' extends the last two to V = 0; the end points are then replaced by these intercepts.
        Dim isc = i2(9) - v2(9) * (i2(9) - i2(8)) / (v2(9) - v2(8))
        v2(0) = voc : i2(0) = 0 : v2(9) = 0 : i2(9) = isc
        For j = 0 To 9
            Dim x As Single, y As Single
            ' RefKizZahyo returns point j of curve 0, with x as voltage and y as current.
            gra.RefKizZahyo(0, j, x, y)
            Assert.Equal(CSng(v2(j)), x, 3)
            Assert.Equal(CSng(i2(j)), y, 3)
        Next
        f.chkKisoTokuseiSetei.Checked = True
        f.chkKihonDataSetei.Checked = False                              ' the list shows the STC values
        ' The list shows Voc to one decimal place and Isc to two.
        Assert.Equal(voc.ToString("F1"), f.GridSyousai.Rows(0).Cells(5).Value)
        Assert.Equal(isc.ToString("F2"), f.GridSyousai.Rows(0).Cells(4).Value)
        ' The converted curve keeps all ten points.
        Assert.Equal(10, gra.RefKizZahyoPtNum(0))
        f.Dispose()
    End Sub

    <Theory>
    <InlineData("x", "45", "1")>       ' irradiance not a number
    <InlineData("0", "45", "1")>       ' no irradiance to divide by
    <InlineData("800", "x", "2")>      ' temperature not a number
    <InlineData("x", "x", "3")>
    Public Sub AStringWithoutUsableIrradianceOrTemperature_IsMarked_AndReported(irradiance As String, temperature As String, code As String)
        ' Only the second file gets the bad value, so row 0 (first file) keeps code 0 while row 2
        ' (second file) shows 1 for irradiance, 2 for temperature and 3 for both; an irradiance of
        ' 0 also gives code 1.
        Customer(irradiance2:=irradiance, temperature2:=temperature)
        Dim f = Both()
        f.chkKisoTokuseiSetei.Checked = True
        f.chkKihonDataSetei.Checked = False
        Assert.Equal("0", f.GridSyousai.Rows(0).Cells(12).Value)
        Assert.Equal(code, f.GridSyousai.Rows(2).Cells(12).Value)
        ' A marked string turns lblMsg red, and its text begins with message 571.
        Assert.Equal(Color.Red, f.lblMsg.ForeColor)
        Assert.StartsWith(clsLanguage.LanguageItemList(571), f.lblMsg.Text)
        ' Column 10 turns red for an irradiance fault (codes 1 and 3) and column 15 for a
        ' temperature fault (codes 2 and 3); otherwise each keeps the normal text colour.
        Assert.Equal(If(code <> "2", Color.Red, SystemColors.ControlText), f.GridSyousai.Rows(2).Cells(10).Style.ForeColor)
        Assert.Equal(If(code <> "1", Color.Red, SystemColors.ControlText), f.GridSyousai.Rows(2).Cells(15).Style.ForeColor)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub AddingSeveralRows_LeavesOutAFileThatCannotBeRead()
        Customer()
        Dim f = OpenWithCustomer()
        ' The first file is deleted after GridKihon has listed it, so adding both rows must skip
        ' the unreadable file and keep the other.
        File.Delete(P("CSV", "20261201", "1000S100.CSV"))
        Dim r = f.GridKihon.GetCellDisplayRectangle(1, 0, False)
        ' The mouse press on row 0 arms the add button; row 1 is then added to the selection in
        ' code.
        Raise(f.GridKihon, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, r.X + 5, r.Y + 5, 0))
        f.GridKihon.Rows(1).Selected = True
        Using New ModalAnswer()
            f.btnKihonAdd.PerformClick()
        End Using
        Assert.Equal(1, f.GridKihonData.RowCount)
        Assert.Equal("1100S200.CSV", f.GridKihonData.Rows(0).Cells(13).Value)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub StcCurveAlone_WithEveryStringMarked_KeepsItsAxesInOrder()
        Customer(irradiance2:="x")
        WriteMeasurement(P("CSV", "20261201", "1000S100.CSV"), irradiance:="x")
        Dim f = Both()
        f.chkKisoTokuseiSetei.Checked = True
        f.chkKihonDataSetei.Checked = False
        Using New ModalAnswer()
            f.btnGraphDisp.PerformClick()
        End Using
        Dim area = f.chaStDetail.ChartAreas(0)
        Assert.True(area.AxisX.Minimum < area.AxisX.Maximum)
        Assert.True(area.AxisY.Minimum < area.AxisY.Maximum)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ByDate_Compare_Delete_Move()
        Customer()
        ' Customer 0009 is not in USER.CSV, so listing by date shows this record with an empty
        ' name.
        File.AppendAllText(P("DATA", "DATA.CSV"), DataRow("0009", "20261203", "1300S200.CSV") & vbCrLf)   ' its customer is gone
        WriteMeasurement(P("CSV", "20261203", "1300S200.CSV"))
        Reload()
        Dim f As New frmGraph
        f.Show()
        PickDate(f.btnKeisokuShow, "20261203")
        Assert.Equal("", CStr(f.GridKihon.Rows(0).Cells(1).Value))       ' no customer name
        PickDate(f.btnKeisokuShow, "20261202")
        ' Searching by 20261202 lists only the one measurement from that day.
        Assert.Equal(1, f.GridKihon.RowCount)                            ' the measurements of that day
        Assert.Equal("1100S200.CSV", f.GridKihon.Rows(0).Cells(6).Value)

        ' Comparison with the customer's other data, then delete the row that brought it in.
        f.chkHikaku.Checked = True
        ' With chkHikaku ticked, adding a row also fills GridHikaku with the customer's other
        ' data.
        AddRow(f.GridKihon, f.btnKihonAdd, 0)
        Assert.Equal(1, f.GridHikaku.RowCount)                           ' the other S2 measurement
        Assert.Equal("", CStr(f.GridHikaku.Rows(0).Cells(1).Value))
        AddRow(f.GridHikaku, f.btnHikakuAdd, 0)
        ' The row added from GridHikaku goes below the first one, so 1100S200 stays in row 0.
        Assert.Equal(2, f.GridKihonData.RowCount)
        Assert.Equal("1100S200.CSV", f.GridKihonData.Rows(0).Cells(13).Value)

        f.GridKihonData.ClearSelection()
        f.GridKihonData.Rows(0).Selected = True
        ' btnKihonPosDn moves the selected row one place down.
        f.btnKihonPosDn.PerformClick()
        Assert.Equal("1100S200.CSV", f.GridKihonData.Rows(1).Cells(13).Value)

        f.GridKihonData.ClearSelection()
        f.GridKihonData.Rows(1).Selected = True
        ' The press 3 pixels into row 1 arms the delete for that row, now 1100S200; deleting it
        ' leaves one data row and two detail rows.
        Raise(f.GridKihonData, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 5, f.GridKihonData.GetRowDisplayRectangle(1, False).Y + 3, 0))
        Using m As New ModalAnswer()
            f.btnKihonDel.PerformClick()
            Assert.Empty(m.Messages)
        End Using
        Assert.Equal(1, f.GridKihonData.RowCount)
        Assert.Equal(2, f.GridSyousai.RowCount)
        f.Dispose()
    End Sub

    <Theory>
    <InlineData(False)>
    <InlineData(True)>      ' saved from the close prompt while the graph tab shows
    Public Sub SelectionIsSavedToAFile_AndLoadedBack(fromGraphTab As Boolean)
        Customer()
        ' The customer name contains a comma, and it must come back whole in column 15 after the
        ' file is loaded.
        WriteUtf8(P("DATA", "USER.CSV"), UserRow("0001", "Yamada, Taro", "ﾔﾏﾀﾞ", "0001", "P-250"))
        Reload()
        Dim f = Both()
        f.chkKisoTokuseiSetei.Checked = True
        Dim path = P("selection.csv")
        File.Delete(path)
        If fromGraphTab Then
            Using New ModalAnswer()
                f.btnGraphDisp.PerformClick()
            End Using
        End If
        Using m As New ModalAnswer(Sub(d)
                                       ' Message boxes are answered Yes, which on closing means
                                       ' save; any other window is a file dialog and gets path.
                                       If ModalAnswer.MessageText(d) Is Nothing Then ModalAnswer.ChooseFile(d, path) Else d.DialogResult = DialogResult.Yes
                                   End Sub)
            ' Closing from the graph tab goes through the close prompt before the save dialog; in
            ' both cases the last message is 609.
            If fromGraphTab Then f.Close() Else f.btnSelSave.PerformClick()
            Assert.Equal(clsLanguage.LanguageItemList(609), m.Messages.Last())
        End Using
        ' The file is read with code page 932 and must begin with a SELSAVE line.
        Assert.Equal("SELSAVE", File.ReadAllLines(path, Text.Encoding.GetEncoding(932))(0))
        f.Dispose()

        ' A new screen loads the file and must rebuild the customer, both data rows, the STC tick,
        ' the visible check boxes and the four detail rows.
        Dim g As New frmGraph
        g.Show()
        Using New ModalAnswer(Sub(d) ModalAnswer.ChooseFile(d, path))
            g.btnSelInpt.PerformClick()
        End Using
        Assert.Equal("Yamada", g.txtKokyakuName.Text)
        Assert.Equal(2, g.GridKihonData.RowCount)
        Assert.Equal("Yamada, Taro", g.GridKihonData.Rows(0).Cells(15).Value)
        Assert.True(g.chkKisoTokuseiSetei.Checked)
        Assert.True(g.chkIVTokuseiSetei.Visible And g.chkKisoTokuseiSetei.Visible And g.chkKokyaku.Visible)
        Assert.Equal(4, g.GridSyousai.RowCount)
        g.Dispose()
    End Sub

    <Fact>
    Public Sub Close_AsksAboutAnUnsavedSelection_FromEitherTab()
        Customer()
        Dim f = Both()
        ' Closing with rows added but not saved asks question 615; Cancel keeps the form open.
        Using m As New ModalAnswer(Sub(d) d.DialogResult = DialogResult.Cancel)
            f.btnClose.PerformClick()
            Assert.Equal({clsLanguage.LanguageItemList(615)}, m.Messages)
        End Using
        Assert.False(f.IsDisposed)                                       ' Cancel keeps the screen
        f.TabControl1.SelectedIndex = 1
        Using m As New ModalAnswer(Sub(d) d.DialogResult = DialogResult.No)
            ' No closes without saving, so the form is disposed.
            Raise(f.btnCloseGrh, "OnClick", EventArgs.Empty)             ' 閉じる on the graph tab
            Assert.Single(m.Messages)
        End Using
        Assert.True(f.IsDisposed)
    End Sub

End Class
