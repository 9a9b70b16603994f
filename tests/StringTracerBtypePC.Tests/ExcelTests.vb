Imports ClosedXML.Excel

''' <summary>G5: 印刷 writes a copy of EXCEL\base.xlsm through dlgSokResInfo and the save dialog.</summary>
Public Class ExcelTests

    ''' <summary>
    ''' Builds one customer with panel P-250 and two measurements on the same day, opens frmGraph
    ''' and adds both rows to GridKihonData with a double-click; both tests in this file start from
    ''' these two rows.
    ''' </summary>
    Private Function GraphWithTwoMeasurements() As frmGraph
        Reset()
        WriteUtf8(P("DATA", "PANEL.CSV"), """P-250"",""0001"",""0.005"",""-0.12"",""0.4"",""0.0012"",")
        WriteUtf8(P("DATA", "USER.CSV"), UserRow("0001", "Yamada", "ﾔﾏﾀﾞ", "0001", "P-250"))
        WriteUtf8(P("DATA", "DATA.CSV"), DataRow("0001", "20261201", "1000S100.CSV"), DataRow("0001", "20261201", "1100S200.CSV"))
        WriteMeasurement(P("CSV", "20261201", "1000S100.CSV"))
        WriteMeasurement(P("CSV", "20261201", "1100S200.CSV"))
        Reload()
        Dim f As New frmGraph
        f.Show()
        PickCustomer(f.btnKokyakuShow, "0001", "Yamada")
        f.GridKihon.SelectAll()                                         ' both rows, added by a double-click
        Raise(f.GridKihon, "OnCellDoubleClick", New DataGridViewCellEventArgs(1, 0))
        Assert.Equal(2, f.GridKihonData.RowCount)
        Return f
    End Function

    <Fact>
    Public Sub Print_WritesTheHeader_TheMeasuredRows_AndTheCoordinates()
        Dim f = GraphWithTwoMeasurements()
        Dim path = P("report.xlsm")
        File.Delete(path)
        ' One handler answers three modal windows in turn: the header dialog is filled in and
        ' confirmed, any message box is closed, and any other window is treated as the save dialog
        ' and given path.
        Using m As New ModalAnswer(Sub(d)
                                       If TypeOf d Is dlgSokResInfo Then
                                           Dim i = DirectCast(d, dlgSokResInfo)
                                           i.txtOkyakusama.Text = "Yamada Taro"
                                           i.txtSetibasyo.Text = "Roof"
                                           i.txtTenkensya.Text = "Sato"
                                           i.txtSetihoukou.Text = "South"
                                           i.txtModKatasik.Text = "P-250"
                                           i.txtUntenKaisi.Text = "April"
                                           i.txtSetuzokNum.Text = "2"
                                           i.OK_Button.PerformClick()
                                       ElseIf ModalAnswer.MessageText(d) IsNot Nothing Then
                                           d.Close()
                                       Else
                                           ModalAnswer.ChooseFile(d, path)
                                       End If
                                   End Sub)
            f.btnPrint.PerformClick()
            ' The only message is 606, shown after the workbook is written.
            Assert.Equal({clsLanguage.LanguageItemList(606)}, m.Messages)
        End Using
        ' The working copy under EXCEL is gone once the report is saved.
        Assert.False(File.Exists(P("EXCEL", "work.xlsm")))
        Using wb As New XLWorkbook(path)
            Dim s1 = wb.Worksheet(1)
            ' Each header field goes to a fixed cell on sheet 1, the left-hand fields in column C
            ' and the right-hand ones in column K.
            Assert.Equal("Yamada Taro", s1.Cell("C2").GetString())
            Assert.Equal("Roof", s1.Cell("C3").GetString())
            Assert.Equal("Sato", s1.Cell("C5").GetString())
            Assert.Equal("South", s1.Cell("K5").GetString())
            Assert.Equal("P-250", s1.Cell("C6").GetString())
            Assert.Equal("April", s1.Cell("K6").GetString())
            Assert.Equal("2", s1.Cell("C7").GetString())
            ' K7 holds text 612, which the dialog never asked for.
            Assert.Equal(clsLanguage.LanguageItemList(612), s1.Cell("K7").GetString())
            Assert.Equal("1000S100", s1.Cell("B11").GetString())           ' one row per measurement
            Assert.Equal("1100S200", s1.Cell("B12").GetString())
            Assert.True(s1.Cell("B13").IsEmpty())
            Dim s2 = wb.Worksheet(2)
            Assert.Equal("400", s2.Cell("E4").GetString())                 ' measured Voc of ST1
            Dim s4 = wb.Worksheet(4)
            Assert.Equal("10", s4.Cell("B6").GetString())                  ' point count of the first curve
            Assert.Equal(400.0, s4.Cell("B8").GetDouble(), 1)              ' its first point (V)
        End Using
        f.Dispose()
    End Sub

    <Fact>
    Public Sub CancelInTheHeaderDialog_WritesNothing()
        Dim f = GraphWithTwoMeasurements()
        ' Cancel stops before any save dialog or message appears, and no working copy is left
        ' under EXCEL.
        Using m As New ModalAnswer(Sub(d) DirectCast(d, dlgSokResInfo).Cancel_Button.PerformClick())
            f.btnPrint.PerformClick()
            Assert.Empty(m.Messages)
        End Using
        Assert.False(File.Exists(P("EXCEL", "work.xlsm")))
        f.Dispose()
    End Sub

End Class
