''' <summary>M1-M3: language from Language.def, master load, the start's failure message.</summary>
Public Class MainMenuTests

    <Fact>
    Public Sub LanguageDefDecidesTheLanguage_AndIsCopiedFromJapaneseWhenMissing()
        Reset("en")
        Assert.Equal(CInt(clsLanguage.LanguageKind.English_US), clsLanguage.LanguageType)
        Assert.Equal("Import SD card data", clsLanguage.LanguageItemList(3))
        Assert.Equal("Sun", clsLanguage.P_WeekKindName(0))

        ' Deleting Language.def makes SetLanguageInfo rebuild it from Language.ja. The next check
        ' compares the two files' whole texts, and the language then falls back to Japanese.
        File.Delete(P("LANGUAGE", "Language.def"))
        Assert.True(clsLanguage.SetLanguageInfo())
        Assert.Equal(File.ReadAllText(P("LANGUAGE", "Language.ja")), File.ReadAllText(P("LANGUAGE", "Language.def")))
        Assert.Equal(CInt(clsLanguage.LanguageKind.Japanese), clsLanguage.LanguageType)
        Assert.Equal("SDカードデータ取り込み", clsLanguage.LanguageItemList(3))
        Assert.Equal("S1", clsLanguage.P_CsvKindName(0))
    End Sub

    <Fact>
    Public Sub StartLoadsTheMasterFiles_AndMissingOnesReadAsEmpty()
        ' Reset writes no DATA files, so every master list starts empty. The empty customer list
        ' shows that a missing file reads as empty rather than failing.
        Reset()
        Assert.Empty(Main.sArrKokyaku)
        WriteUtf8(P("DATA", "MAKER.CSV"), """0001"",""Maker A"",")
        ' The sixth field of a panel row is stored as fKyokusen, which the assertion below reads
        ' back as the Single 0.00125F.
        WriteUtf8(P("DATA", "PANEL.CSV"), """P-100"",""0001"",""0.004"",""-0.1"",""0.5"",""0.00125"",")
        WriteUtf8(P("DATA", "USER.CSV"), UserRow("0001", "Customer A"), UserRow("0002", "Customer B"))
        WriteUtf8(P("DATA", "DATA.CSV"), DataRow("0001", "20261201", "1000S100.CSV"))
        ' Reload asserts that fReadData returns True, so every row written above must parse.
        Reload()
        Assert.Single(Main.sArrMaker)
        Assert.Equal(0.00125F, CType(Main.sArrPanel(0), clsDefine.PANEL).fKyokusen)
        Assert.Equal(2, Main.sArrKokyaku.Count)
        Assert.Equal("1000S100.CSV", CType(Main.sArrSokutei(0), clsDefine.KEISOKU_DATA).sFileName)
    End Sub

    <Fact>
    Public Sub AFileThatCannotBeReadGivesTheRedMessage_AndDisablesTheScreens()
        Reset()
        ' The third field of this panel row is "x", which is not a number, and this data row has
        ' only two fields. Each file is expected to raise one message box.
        WriteUtf8(P("DATA", "PANEL.CSV"), """P-100"",""0001"",""x"",""-0.1"",""0.5"",""0.00125"",")
        WriteUtf8(P("DATA", "DATA.CSV"), """0001"",""20261201"",")
        Dim f As New frmMain
        ' With no answer given, ModalAnswer closes each message box with OK and keeps its text, so
        ' showing the form does not block on the read errors.
        Using m As New ModalAnswer()
            f.Show()
            Application.DoEvents()
            Assert.Equal(2, m.Messages.Count)       ' the two read errors
        End Using
        With clsLanguage.LanguageItemList
            ' The red message joins four language items in the order 11, 15, 13, 14, not in index
            ' order.
            Assert.Equal(.Item(11) & .Item(15) & .Item(13) & .Item(14), f.lblMsg.Text)
        End With
        Assert.Equal(Color.Red, f.lblMsg.ForeColor)
        Assert.False(f.btnGraph.Enabled)
        Assert.False(f.btnMaintenance.Enabled)
        Assert.False(f.btnWariate.Enabled)
        Assert.False(f.btnOutCSV.Enabled)
        ' Of the five buttons checked, only btnDataHosyu stays enabled.
        Assert.True(f.btnDataHosyu.Enabled)
        Assert.Equal("ストリングトレーサ測定データ管理ソフトウェア", f.Text)
        f.Dispose()
    End Sub

End Class
