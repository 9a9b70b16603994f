''' <summary>I1: the SD card import (frmInputCSV), and what frmWariate then lists.</summary>
Public Class InputCsvTests

    ''' <summary>
    ''' The card holds two measurements in one date folder and one under LIST; 1015M200 is already
    ''' registered in DATA.CSV. Returns the card root with a trailing separator.
    ''' </summary>
    Private Function Card() As String
        Reset()
        Dim c = P("CARD")
        WriteMeasurement(Path.Combine(c, "20261210", "1000S100.CSV"))
        WriteMeasurement(Path.Combine(c, "20261210", "1015M200.CSV"))
        WriteMeasurement(Path.Combine(c, "LIST", "20261201", "0900S100.CSV"))     ' written back by frmOutPutCsv
        WriteUtf8(P("DATA", "DATA.CSV"), DataRow("0001", "20261210", "1015M200.CSV"))
        Reload()
        Return c & Path.DirectorySeparatorChar
    End Function

    ''' <summary>
    ''' Shows frmInputCSV with cardRoot picked as the drive.
    ''' </summary>
    Private Function Open(cardRoot As String) As frmInputCSV
        Dim f As New frmInputCSV
        f.Show()
        PickDrive(f.btnDriveSel, cardRoot)
        Return f
    End Function

    <Fact>
    Public Sub ListsTheCardsDateFolders_ImportsTheTicked_SkipsARegisteredOne()
        Dim f = Open(Card())
        f.btnDisp.PerformClick()
        ' The LIST folder is not offered for import, so only the two date-folder files appear.
        Assert.Equal(2, f.GridIchiran.RowCount)
        Assert.Equal("1000S100.CSV", f.GridIchiran.Rows(0).Cells(3).Value)
        ' The time comes from the file name, so 1000 gives "10:00:00" and 1015M200 gives "M2".
        Assert.Equal("10:00:00", f.GridIchiran.Rows(0).Cells(5).Value)
        Assert.Equal("M2", f.GridIchiran.Rows(1).Cells(6).Value)

        f.btnAllSelect.PerformClick()
        ' All rows are ticked, but 1015M200 is already registered, so only 1000S100 is imported:
        ' the message ends in 37 & "1", and copies go to CSV and UNKNOWN.
        f.btnInputCSV.PerformClick()
        Assert.Equal(Color.Blue, f.lblMsg.ForeColor)
        Assert.StartsWith(clsLanguage.LanguageItemList(36), f.lblMsg.Text)
        Assert.EndsWith(clsLanguage.LanguageItemList(37) & "1", f.lblMsg.Text)
        Assert.True(File.Exists(P("CSV", "20261210", "1000S100.CSV")))
        Assert.True(File.Exists(P("UNKNOWN", "20261210", "1000S100.CSV")))
        Assert.False(File.Exists(P("UNKNOWN", "20261210", "1015M200.CSV")))
        f.Dispose()

        ' The assignment screen lists what was brought in.
        Dim w As New frmWariate
        w.Show()
        ' frmWariate lists the newly imported, still unassigned file.
        w.btnDisp.PerformClick()
        Assert.Equal(1, w.GridIchiran.RowCount)
        Assert.Equal("1000S100.CSV", w.GridIchiran.Rows(0).Cells(3).Value)
        w.Dispose()
    End Sub

    <Fact>
    Public Sub RefusesWithoutACard_AFolderThatIsGone_AndNothingTicked()
        Dim root = Card()
        Dim f As New frmInputCSV
        f.Show()
        ' With no drive picked, both buttons report message 32.
        f.btnDisp.PerformClick()
        Assert.Equal(clsLanguage.LanguageItemList(32), f.lblMsg.Text)
        f.btnInputCSV.PerformClick()
        Assert.Equal(clsLanguage.LanguageItemList(32), f.lblMsg.Text)
        f.Dispose()

        f = Open(root)
        f.btnDisp.PerformClick()
        ' With nothing ticked, importing reports 617.
        f.btnInputCSV.PerformClick()
        Assert.Equal(clsLanguage.LanguageItemList(617), f.lblMsg.Text)
        ' If the card is removed after it was picked, listing reports 33 in red.
        Directory.Delete(P("CARD"), True)
        f.btnDisp.PerformClick()
        Assert.Equal(clsLanguage.LanguageItemList(33), f.lblMsg.Text)
        Assert.Equal(Color.Red, f.lblMsg.ForeColor)
        f.Dispose()
    End Sub

End Class
