''' <summary>D1-D4: data maintenance (frmDataHosyu).</summary>
Public Class DataHosyuTests

    ''' <summary>
    ''' Sets up two customers and three registered measurements (two for 0001, one for 0002) whose
    ''' files exist under CSV, plus one unregistered file, then shows the maintenance form over that
    ''' data.
    ''' </summary>
    Private Function Open() As frmDataHosyu
        Reset()
        WriteUtf8(P("DATA", "USER.CSV"), UserRow("0001", "Yamada", "ﾔﾏﾀﾞ"), UserRow("0002", "Sato", "ｻﾄｳ"))
        WriteUtf8(P("DATA", "DATA.CSV"), DataRow("0001", "20261210", "1000S100.CSV"), DataRow("0001", "20261212", "0900M200.CSV"),
                  DataRow("0002", "20261211", "0930S100.CSV"))
        For Each f In {"20261210\1000S100.CSV", "20261212\0900M200.CSV", "20261211\0930S100.CSV"}
            WriteMeasurement(P({"CSV"}.Concat(f.Split("\"c)).ToArray()))
        Next
        ' The unregistered 1100S300 file exists under UNKNOWN and also under CSV; deleting
        ' unregistered data must remove both copies.
        WriteMeasurement(P("UNKNOWN", "20261213", "1100S300.CSV"))
        WriteMeasurement(P("CSV", "20261213", "1100S300.CSV"))
        Reload()
        Dim h As New frmDataHosyu
        h.Show()
        Return h
    End Function

    ''' <summary>
    ''' Ticks column 1 of each given row, then answers Yes to the confirmation; each delete must
    ''' show exactly one message.
    ''' </summary>
    Private Sub DeleteTicked(h As frmDataHosyu, ParamArray rows() As Integer)
        For Each r In rows
            h.GridIchiran(1, r).Value = True
        Next
        Using m As New ModalAnswer(Sub(d) d.DialogResult = DialogResult.Yes)
            h.btnDelete.PerformClick()
            Assert.Single(m.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub DeletesRegisteredDataByCustomer_AndByDate()
        Dim h = Open()
        h.rdoKokyaku.Checked = True
        PickCustomer(h.btnKokyakuShow, "0001", "Yamada")
        ' Customer 0001 has two records, 20261210 and 20261212, so the list shows two rows.
        h.btnDisp.PerformClick()
        Assert.Equal(2, h.GridIchiran.RowCount)
        DeleteTicked(h, 0)
        Assert.Equal(1, h.GridIchiran.RowCount)
        ' Deleting one of the three records leaves two lines in DATA.CSV.
        Assert.Equal(2, ReadLines(P("DATA", "DATA.CSV")).Length)
        Assert.False(Directory.Exists(P("CSV", "20261210")))                  ' the emptied date folder goes too

        ' By date: the records of that day and before.
        PickDate(h.btnSokuteiShow, "20261211")
        ' A date search lists that day and earlier; 20261210 is already gone, so only 0002's
        ' 20261211 record remains.
        h.btnDisp.PerformClick()
        Assert.Equal(1, h.GridIchiran.RowCount)
        Assert.Equal("0930S100.CSV", h.GridIchiran(3, 0).Value)
        DeleteTicked(h, 0)
        ' Only the 20261212 record survives, and Main.sArrSokutei shrinks to that single entry as
        ' well.
        Assert.Equal({DataRow("0001", "20261212", "0900M200.CSV")}, ReadLines(P("DATA", "DATA.CSV")))
        Assert.Single(Main.sArrSokutei)

        ' A record that cannot be taken out of the list file is reported.
        PickDate(h.btnSokuteiShow, "20261212")
        h.btnDisp.PerformClick()
        ' With a directory in place of DATA.CSV the list file cannot be rewritten, and the failure
        ' must show as message 407 in lblMsg.
        File.Delete(P("DATA", "DATA.CSV"))
        Directory.CreateDirectory(P("DATA", "DATA.CSV"))
        h.GridIchiran(1, 0).Value = True
        Using New ModalAnswer(Sub(d) d.DialogResult = DialogResult.Yes)
            h.btnDelete.PerformClick()
        End Using
        Assert.StartsWith(clsLanguage.LanguageItemList(407), h.lblMsg.Text)
        h.Dispose()
    End Sub

    <Fact>
    Public Sub DeletesUnregisteredData_FromUnknownAndCsv()
        Dim h = Open()
        h.rdoUnknown.Checked = True
        ' The unregistered view lists only the one file under UNKNOWN.
        h.btnDisp.PerformClick()
        Assert.Equal(1, h.GridIchiran.RowCount)
        h.btnDelete.PerformClick()
        Assert.Equal(clsLanguage.LanguageItemList(617), h.lblMsg.Text)       ' nothing ticked
        DeleteTicked(h, 0)
        Assert.False(File.Exists(P("UNKNOWN", "20261213", "1100S300.CSV")))
        Assert.False(File.Exists(P("CSV", "20261213", "1100S300.CSV")))
        Assert.Equal(0, h.GridIchiran.RowCount)
        h.Dispose()
    End Sub

    <Fact>
    Public Sub BacksUp_RefusesAnExistingOrBlankName_ThenRestoresAndInitialises()
        Dim h = Open()
        ' Tab 1 holds the backup controls; starting with no folder chosen gives message 424.
        h.TabControl1.SelectedIndex = 1
        h.btnBackupStart.PerformClick()
        Assert.Equal(clsLanguage.LanguageItemList(424), h.lblBackupMsg.Text)   ' no location
        Directory.CreateDirectory(P("BK"))
        h.lblBackupDir.Text = P("BK")                                       ' as the folder dialog sets it
        h.txtBackupFile.Text = "b1"
        h.btnBackupStart.PerformClick()
        Assert.Equal(clsLanguage.LanguageItemList(425), h.lblBackupMsg.Text)
        ' The backup copies the DATA, CSV and UNKNOWN trees into a folder named after
        ' txtBackupFile.
        Assert.True(File.Exists(P("BK", "b1", "DATA", "DATA.CSV")))
        Assert.True(File.Exists(P("BK", "b1", "CSV", "20261210", "1000S100.CSV")))
        Assert.True(File.Exists(P("BK", "b1", "UNKNOWN", "20261213", "1100S300.CSV")))
        h.btnBackupStart.PerformClick()
        Assert.Equal(clsLanguage.LanguageItemList(419), h.lblBackupMsg.Text)   ' exists
        h.txtBackupFile.Text = ""
        h.btnBackupStart.PerformClick()
        ' A blank name is refused, and the message turns red.
        Assert.Equal(Color.Red, h.lblBackupMsg.ForeColor)

        ' Restore: the current data moves under BACKUP, the backup's comes back, masters reload.
        File.Delete(P("DATA", "DATA.CSV"))
        ' Deleting DATA.CSV and reloading empties the current data, so the effect of the restore
        ' can be seen.
        Reload()
        h.TabControl1.SelectedIndex = 2
        h.rdoRestore.Checked = True
        h.lblRestoreFile.Text = P("BK", "b1")
        Using New ModalAnswer(Sub(d) d.DialogResult = DialogResult.Yes)
            h.btnRestoreStart.PerformClick()
        End Using
        Assert.Equal(clsLanguage.LanguageItemList(451), h.lblRestoreMsg.Text)
        ' The three-record DATA.CSV saved in b1 is back, and Main.sArrSokutei holds the same three
        ' records.
        Assert.Equal(3, ReadLines(P("DATA", "DATA.CSV")).Length)
        Assert.Equal(3, Main.sArrSokutei.Count)
        ' After the restore, BACKUP holds three folders.
        Assert.Equal(3, Directory.GetDirectories(P("BACKUP")).Length)

        ' Initialising uses the same start button with rdoInitDB ticked; it empties CSV, DATA and
        ' the in-memory measurement list.
        h.rdoInitDB.Checked = True
        Using New ModalAnswer(Sub(d) d.DialogResult = DialogResult.Yes)
            h.btnRestoreStart.PerformClick()
        End Using
        Assert.Equal(clsLanguage.LanguageItemList(451), h.lblRestoreMsg.Text)
        Assert.Empty(Directory.GetFileSystemEntries(P("CSV")))
        Assert.Empty(Directory.GetFileSystemEntries(P("DATA")))
        Assert.Empty(Main.sArrSokutei)
        h.Dispose()
    End Sub

End Class
