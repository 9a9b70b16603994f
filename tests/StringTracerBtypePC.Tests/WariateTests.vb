''' <summary>W1, W2: assigning imported files to a customer and taking them back (frmWariate).</summary>
Public Class WariateTests

    ''' <summary>
    ''' Open writes both measurement files into UNKNOWN and into CSV under the same date folders. It
    ''' leaves DATA.CSV empty and picks customer 0001.
    ''' </summary>
    Private Function Open() As frmWariate
        Reset()
        WriteUtf8(P("DATA", "USER.CSV"), UserRow("0001", "Yamada", "ﾔﾏﾀﾞ"), UserRow("0002", "Sato", "ｻﾄｳ"))
        WriteMeasurement(P("UNKNOWN", "20261210", "1000S100.CSV"))
        WriteMeasurement(P("CSV", "20261210", "1000S100.CSV"))
        WriteMeasurement(P("UNKNOWN", "20261211", "0900M200.CSV"))
        WriteMeasurement(P("CSV", "20261211", "0900M200.CSV"))
        Reload()
        Dim f As New frmWariate
        f.Show()
        PickCustomer(f.btnKokyaku, "0001", "Yamada")
        Return f
    End Function

    <Fact>
    Public Sub AssignsTheTickedFiles_ThenTakesThemBack()
        Dim f = Open()
        f.btnDisp.PerformClick()
        ' Both unassigned files are listed. Column 6 holds the fifth and sixth characters of the
        ' file name, "M2" for 0900M200.CSV, which DataRow also writes.
        Assert.Equal(2, f.GridIchiran.RowCount)
        Assert.Equal("20261211", f.GridIchiran.Rows(0).Cells(2).Value)   ' newest folder first
        Assert.Equal("M2", f.GridIchiran.Rows(0).Cells(6).Value)
        f.btnAllSelect.PerformClick()
        ' Assigning both files writes one DATA.CSV record per file for 0001, removes them from
        ' UNKNOWN and empties the grid. Both sides are sorted, so record order is ignored.
        f.btnAction.PerformClick()
        Assert.Equal(clsLanguage.LanguageItemList(109), f.lblMsg.Text)
        Assert.Equal(0, f.GridIchiran.RowCount)
        Assert.Equal({DataRow("0001", "20261211", "0900M200.CSV"), DataRow("0001", "20261210", "1000S100.CSV")}.OrderBy(Function(x) x),
                     ReadLines(P("DATA", "DATA.CSV")).OrderBy(Function(x) x))
        Assert.False(File.Exists(P("UNKNOWN", "20261210", "1000S100.CSV")))
        Assert.True(File.Exists(P("CSV", "20261210", "1000S100.CSV")))

        ' rdoKaijyo switches the form to taking files back, and the grid now lists the customer's
        ' two assigned files.
        f.rdoKaijyo.Checked = True
        f.btnDisp.PerformClick()
        Assert.Equal(2, f.GridIchiran.RowCount)
        f.GridIchiran(1, 0).Value = True
        ' Taking back asks one confirmation, items 98 and 99 joined by two carriage returns. Yes
        ' removes one record and moves its file back under UNKNOWN.
        Using m As New ModalAnswer(Sub(d) d.DialogResult = DialogResult.Yes)
            f.btnAction.PerformClick()
            Assert.Equal({clsLanguage.LanguageItemList(98) & vbCr & vbCr & clsLanguage.LanguageItemList(99)}, m.Messages)
        End Using
        Assert.Equal(clsLanguage.LanguageItemList(112), f.lblMsg.Text)
        Assert.Equal(1, f.GridIchiran.RowCount)
        Assert.Single(ReadLines(P("DATA", "DATA.CSV")))
        Assert.Single(Directory.GetFiles(P("UNKNOWN"), "*.CSV", SearchOption.AllDirectories))   ' back among the unassigned

        ' left is the record of the row still listed. Its file is deleted from CSV so that taking
        ' it back must fail.
        Dim left = DataRow("0001", CStr(f.GridIchiran(2, 0).Value), CStr(f.GridIchiran(3, 0).Value))
        File.Delete(P("CSV", CStr(f.GridIchiran(2, 0).Value), CStr(f.GridIchiran(3, 0).Value)))   ' gone from the customer's folder
        f.GridIchiran(1, 0).Value = True
        Using New ModalAnswer(Sub(d) d.DialogResult = DialogResult.Yes)
            f.btnAction.PerformClick()
        End Using
        ' The failure shows in red, and DATA.CSV keeps the record unchanged.
        Assert.Equal(Color.Red, f.lblMsg.ForeColor)
        Assert.Equal({left}, ReadLines(P("DATA", "DATA.CSV")))          ' the record stays
        f.Dispose()
    End Sub

    <Fact>
    Public Sub AFileAlreadyRegisteredStopsTheBatch_AndTheChecksGiveTheirMessages()
        Dim f = Open()
        ' Customer 0002 already owns the file in the first date folder.
        WriteUtf8(P("DATA", "DATA.CSV"), DataRow("0002", "20261210", "1000S100.CSV"))
        Reload()
        f.btnDisp.PerformClick()
        f.btnAction.PerformClick()
        Assert.Equal(clsLanguage.LanguageItemList(617), f.lblMsg.Text)   ' nothing ticked
        f.btnAllSelect.PerformClick()
        f.btnAction.PerformClick()
        ' That registered file stops the whole batch. The message gives its folder and name, then
        ' owner 0002, and the other ticked file is neither recorded nor moved out of UNKNOWN.
        Assert.Equal("20261210\1000S100.CSV" & clsLanguage.LanguageItemList(103) & "0002" & clsLanguage.LanguageItemList(104), f.lblMsg.Text)
        Assert.Single(ReadLines(P("DATA", "DATA.CSV")))
        Assert.True(File.Exists(P("UNKNOWN", "20261211", "0900M200.CSV")))
        ' An empty customer number gives item 96 even with files ticked.
        f.txtKNo.Text = ""
        f.btnAction.PerformClick()
        Assert.Equal(clsLanguage.LanguageItemList(96), f.lblMsg.Text)   ' no customer
        f.Dispose()
    End Sub

End Class
