''' <summary>O1, O2: writing a customer's measurements to the card's LIST folder (frmOutPutCsv).</summary>
Public Class OutPutCsvTests

    ''' <summary>
    ''' Open writes three DATA.CSV records: two for customer 0001, whose measurement files exist,
    ''' and one for 0002, which has no file. It creates an empty CARD folder, then picks 0001 and
    ''' lists its files.
    ''' </summary>
    Private Function Open() As frmOutPutCsv
        Reset()
        WriteUtf8(P("DATA", "USER.CSV"), UserRow("0001", "Yamada", "ﾔﾏﾀﾞ"))
        WriteUtf8(P("DATA", "DATA.CSV"), DataRow("0001", "20261210", "1000S100.CSV"), DataRow("0001", "20261211", "0900M200.CSV"),
                  DataRow("0002", "20261211", "0930S100.CSV"))
        WriteMeasurement(P("CSV", "20261210", "1000S100.CSV"))
        WriteMeasurement(P("CSV", "20261211", "0900M200.CSV"))
        Directory.CreateDirectory(P("CARD"))
        Reload()
        Dim f As New frmOutPutCsv
        f.Show()
        PickCustomer(f.btnKokyaku, "0001", "Yamada")
        f.btnDisp.PerformClick()
        Return f
    End Function

    <Fact>
    Public Sub ListsTheCustomersFiles_AndWritesTheTickedOnesToTheCard()
        Dim f = Open()
        ' Only customer 0001's two records are listed.
        Assert.Equal(2, f.GridIchiran.RowCount)
        PickDrive(f.btnDriveSel, P("CARD") & Path.DirectorySeparatorChar)
        ' Ticks row 1 in column 1. The only CSV written must be CARD\LIST, then that row's date
        ' folder from column 2, then its file name from column 3.
        f.GridIchiran(1, 1).Value = True
        f.btnOutputCSV.PerformClick()
        Assert.Equal(clsLanguage.LanguageItemList(70), f.lblMsg.Text)
        Dim written = Directory.GetFiles(P("CARD", "LIST"), "*.CSV", SearchOption.AllDirectories)
        Assert.Equal({P("CARD", "LIST", CStr(f.GridIchiran(2, 1).Value), CStr(f.GridIchiran(3, 1).Value))}, written)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub NoCard_NothingTicked_AndAMissingFile_GiveTheirMessages()
        Dim f = Open()
        ' No drive has been picked yet, which gives item 67. After a drive is picked, having
        ' nothing ticked gives item 617.
        f.btnOutputCSV.PerformClick()
        Assert.Equal(clsLanguage.LanguageItemList(67), f.lblMsg.Text)
        PickDrive(f.btnDriveSel, P("CARD") & Path.DirectorySeparatorChar)
        f.btnOutputCSV.PerformClick()
        Assert.Equal(clsLanguage.LanguageItemList(617), f.lblMsg.Text)
        ' With one ticked file deleted, the output reports items 69 and 73 followed by that file's
        ' name, in red.
        File.Delete(P("CSV", "20261210", "1000S100.CSV"))
        f.btnAllSelect.PerformClick()
        f.btnOutputCSV.PerformClick()
        Assert.StartsWith(clsLanguage.LanguageItemList(69) & clsLanguage.LanguageItemList(73) & "1000S100.CSV", f.lblMsg.Text)
        Assert.Equal(Color.Red, f.lblMsg.ForeColor)
        f.Dispose()
    End Sub

End Class
