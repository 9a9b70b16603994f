''' <summary>K1-K4: customer, import, panel maker and panel model maintenance (frmMaintenance).</summary>
Public Class MaintenanceTests

    ''' <summary>
    ''' Open builds a fixed data set that the tests rely on: makers 0001 and 0002, one model P-250
    ''' under 0001, customer 0001 linked to that model, customer 0002 with no model, and one
    ''' measurement for 0001.
    ''' </summary>
    Private Function Open(Optional lang As String = "ja") As frmMaintenance
        Reset(lang)
        WriteUtf8(P("DATA", "MAKER.CSV"), """0001"",""Maker A"",", """0002"",""Maker B"",")
        WriteUtf8(P("DATA", "PANEL.CSV"), """P-250"",""0001"",""0.005"",""-0.12"",""0.4"",""0.0012"",")
        WriteUtf8(P("DATA", "USER.CSV"), UserRow("0001", "Yamada", "ﾔﾏﾀﾞ", "0001", "P-250"), UserRow("0002", "Sato", "SATO"))
        WriteUtf8(P("DATA", "DATA.CSV"), DataRow("0001", "20261210", "1000S100.CSV"))
        ' Appends STC row number 7 to the shipped STC_FILE.CSV in code page 932. The panel model
        ' test reads this row back by its number.
        File.AppendAllText(P("STC", "STC_FILE.CSV"), "7,0.003,-0.2,0.6,0.002,1,2,8,40,MOD,7.5,33" & vbCrLf, Text.Encoding.GetEncoding(932))
        Reload()
        Dim f As New frmMaintenance
        f.Show()
        Return f
    End Function

    <Fact>
    Public Sub Customer_PickNewSaveUpdateDelete()
        Dim f = Open()
        PickCustomer(f.btnKokyaku, "0001", "Yamada")
        Assert.Equal("ﾔﾏﾀﾞ", f.txtNameKana.Text)
        ' Picking customer 0001 fills in its model's coefficients from PANEL.CSV. 0.005 is the
        ' third field of the P-250 row.
        Assert.Equal("0.005", f.txtTanrakuKok.Text)                    ' the model's coefficients

        f.btnSinki.PerformClick()
        ' The new code 0003 follows the two existing customers 0001 and 0002, padded to four
        ' digits.
        Assert.Equal("0003", f.txtKokyakuCode.Text)
        Assert.Equal(clsLanguage.DateToDataString(Today), f.txtTourokubi.Text)
        f.txtKokyakuName.Text = "Suzuki"
        f.txtNameKana.Text = "ｽｽﾞｷ"
        f.txtTel1.Text = "0312345678"
        f.btnSave.PerformClick()
        Assert.Equal(clsLanguage.LanguageItemList(188), f.lblMsgKok.Text)
        Assert.Contains(ReadLines(P("DATA", "USER.CSV")), Function(l) l.StartsWith("""0003"",""Suzuki"",""ｽｽﾞｷ"""))

        PickCustomer(f.btnKokyaku, "0003", "Suzuki")
        ' The embedded double quote tests that saving and reloading keep the quote. The row count
        ' must stay at 3, so the save updates the existing row instead of adding one.
        f.txtKokyakuName.Text = "Suzuki ""Ichiro"""
        f.btnSave.PerformClick()
        Assert.Equal(3, ReadLines(P("DATA", "USER.CSV")).Length)
        ' Reload runs inside a ModalAnswer so that a message box from the read cannot block. The
        ' name must come back with its quote intact.
        Using New ModalAnswer()
            Reload()                                                    ' read back from the file
        End Using
        Assert.Equal("Suzuki ""Ichiro""", Main.sArrKokyaku.Cast(Of clsDefine.KOKYAKU).Single(Function(k) k.sKokyakuNo = "0003").sKokyakuName)

        PickCustomer(f.btnKokyaku, "0001", "Yamada")
        ' Customer 0001 has a record in DATA.CSV, so its delete is refused and no confirmation is
        ' asked.
        f.btnDelete.PerformClick()
        f.btnSave.PerformClick()
        Assert.Equal(clsLanguage.LanguageItemList(181), f.lblMsgKok.Text)   ' has measurements
        PickCustomer(f.btnKokyaku, "0003", "Suzuki ""Ichiro""")
        f.btnDelete.PerformClick()
        ' Customer 0003 has no measurements, so the delete asks one confirmation, answered Yes.
        ' The row count then drops from 3 to 2.
        Using m As New ModalAnswer(Sub(d) d.DialogResult = DialogResult.Yes)
            f.btnSave.PerformClick()
            Assert.Single(m.Messages)
        End Using
        Assert.Equal(2, ReadLines(P("DATA", "USER.CSV")).Length)
        f.Dispose()
    End Sub

    <Theory>
    <InlineData("", "ﾃｽﾄ", "", "", "", 230, "")>
    <InlineData("Name", "", "", "", "", 231, "")>
    <InlineData("Name", " ﾃｽﾄ", "", "", "", 232, "")>
    <InlineData("Name", "ﾃｽﾄ!", "", "", "", 233, "!")>
    <InlineData("Name", "ﾃｽﾄ", "x", "", "", 234, "")>
    <InlineData("Name", "ﾃｽﾄ", "", "100-0001", "", 235, "-")>
    <InlineData("Name", "ﾃｽﾄ", "", "", "a b@c", 238, " ")>
    Public Sub Customer_InputChecks(name As String, kana As String, settibi As String, postcode As String, mail As String, item As Integer, bad As String)
        ' Each case makes one field fail its check and leaves the others valid. The expected
        ' message is the language item followed by the offending character where one is given, so
        ' "ﾃｽﾄ!" yields item 233 then "!".
        Dim f = Open()
        f.btnSinki.PerformClick()
        f.txtKokyakuName.Text = name
        f.txtNameKana.Text = kana
        f.txtSettibi.Text = settibi
        f.txtYuubinbangou.Text = postcode
        f.txtMail.Text = mail
        f.btnSave.PerformClick()
        Assert.Equal(clsLanguage.LanguageItemList(item) & bad, f.lblMsgKok.Text)
        ' The file still holds only the two rows from Open, so a failed check writes nothing.
        Assert.Equal(2, ReadLines(P("DATA", "USER.CSV")).Length)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub Customer_ModelCoefficients_ComeFromTheCustomersMaker_WhateverThePanelTabShows()
        Dim f = Open()
        ' Adds P-260 under maker 0001 and P-400 under maker 0002 after the form is open. Reload
        ' refreshes the lists in frmMain that the form reads.
        File.AppendAllText(P("DATA", "PANEL.CSV"), """P-260"",""0001"",""0.007"",""-0.1"",""0.4"",""0.0012""," & vbCrLf &
                           """P-400"",""0002"",""0.009"",""-0.1"",""0.4"",""0.0012""," & vbCrLf)
        Reload()
        PickCustomer(f.btnKokyaku, "0001", "Yamada")                    ' Maker A: P-250, P-260
        ' Moving the panel tab to maker B checks that the customer tab's model list does not
        ' follow that selection.
        f.TabMaintenance.SelectedIndex = 1
        f.cmbPanelMakerName.SelectedIndex = 1                           ' the panel tab lists Maker B's one model
        f.TabMaintenance.SelectedIndex = 0
        f.cmbKatasiki.SelectedItem = "P-260"
        ' 0.007 is the coefficient of P-260, found under the customer's own maker 0001 even though
        ' the panel tab last chose maker 0002.
        Assert.Equal("0.007", f.txtTanrakuKok.Text)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub Customer_InEnglish_UsesTheAToZPicker()
        ' In English, PickCustomer answers dlgKokyakuEN, and the kana box is hidden.
        Dim f = Open("en")
        PickCustomer(f.btnKokyaku, "0002", "Sato")
        Assert.Equal("0002", f.txtKokyakuCode.Text)
        Assert.False(f.txtNameKana.Visible)
        f.txtKokyakuName.Text = "Sato Jiro"
        f.btnSave.PerformClick()
        ' With the kana box hidden, the third field holds the name in upper case, so "Sato Jiro"
        ' is saved as "SATO JIRO".
        Assert.Contains(ReadLines(P("DATA", "USER.CSV")), Function(l) l.StartsWith("""0002"",""Sato Jiro"",""SATO JIRO"""))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ImportsTheMasterFilesFromAFolder_AndReloads()
        Dim f = Open()
        f.btnSinki.PerformClick()                                       ' cmbMaker lists Maker A and Maker B
        ' The BK folder under the data root is the import source. At first it holds only USER.CSV
        ' and PANEL.CSV.
        Dim src = P("BK")
        WriteUtf8(Path.Combine(src, "USER.CSV"), UserRow("0009", "Imported", "ｲﾝﾎﾟｰﾄ"))
        WriteUtf8(Path.Combine(src, "PANEL.CSV"), """P-1"",""0001"",""0.1"",""0.2"",""0.3"",""0.4"",")
        ' ChooseFolder sets the browser's selected path to src and answers OK, so btnAtoB imports
        ' from there.
        Using New ModalAnswer(Sub(d) ModalAnswer.ChooseFolder(d, src))
            f.btnAtoB.PerformClick()
        End Using
        ' This first import fails because src lacks MAKER.CSV. The message is that file name, then
        ' "の", then item 441.
        Assert.Equal("MAKER.CSV の" & clsLanguage.LanguageItemList(441), f.lblMsgKok.Text)   ' the one it lacks
        WriteUtf8(Path.Combine(src, "MAKER.CSV"), """0001"",""Maker X"",")
        Using New ModalAnswer(Sub(d) ModalAnswer.ChooseFolder(d, src))
            f.btnAtoB.PerformClick()
        End Using
        ' With all three files present, the import replaces the masters and reloads them, leaving
        ' customer 0009 and a single maker.
        Assert.Equal(clsLanguage.LanguageItemList(530), f.lblMsgKok.Text)
        Assert.Equal("Imported", CType(Main.sArrKokyaku(0), clsDefine.KOKYAKU).sKokyakuName)
        Assert.Single(Main.sArrMaker)
        Assert.Equal({"Maker X"}, f.cmbPanelMakerName.Items.Cast(Of String)())   ' the panel tab follows the import
        Assert.Equal({"Maker X"}, f.cmbMakerNameHenkou.Items.Cast(Of String)())
        Assert.Equal({"Maker X"}, f.cmbMaker.Items.Cast(Of String)())             ' and so does the customer tab
        f.Dispose()
    End Sub

    <Fact>
    Public Sub PanelMaker_NewSave_AndItsChecks()
        Dim f = Open()
        ' Tab 1 is the panel tab. btnPanelIchiran fills lstPanelMakerName with the two makers
        ' written by Open.
        f.TabMaintenance.SelectedIndex = 1
        f.btnPanelIchiran.PerformClick()
        Assert.Equal(2, f.lstPanelMakerName.Items.Count)
        f.btnSinkiMaker.PerformClick()
        Assert.Equal("0003", f.txtPanelMakerCode.Text)
        f.btnSaveMaker.PerformClick()
        Assert.Equal(clsLanguage.LanguageItemList(191), f.lblMsgPnl.Text)   ' blank
        ' A 51-character name is rejected as too long. The blank name before it was rejected with
        ' a different item.
        f.txtPanelMakerName.Text = New String("x"c, 51)
        f.btnSaveMaker.PerformClick()
        Assert.Equal(clsLanguage.LanguageItemList(192), f.lblMsgPnl.Text)   ' too long
        ' "Maker B" is already a maker's name, so it is rejected.
        f.txtPanelMakerName.Text = "Maker B"
        f.btnSaveMaker.PerformClick()
        Assert.Equal(clsLanguage.LanguageItemList(193), f.lblMsgPnl.Text)   ' in use
        f.txtPanelMakerName.Text = "Maker C"
        f.btnSaveMaker.PerformClick()
        Assert.Equal(clsLanguage.LanguageItemList(194), f.lblMsgPnl.Text)
        ' The new maker is written as its code 0003 and its name, each quoted, followed by a
        ' trailing comma.
        Assert.Contains("""0003"",""Maker C"",", ReadLines(P("DATA", "MAKER.CSV")))
        Assert.Equal(3, f.lstPanelMakerName.Items.Count)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub PanelModel_NewWithTableValues_MoveToAnotherMaker_Delete()
        Dim f = Open()
        f.TabMaintenance.SelectedIndex = 1
        ' Index 0 is Maker A, so the new model is saved under maker 0001.
        f.cmbPanelMakerName.SelectedIndex = 0
        f.btnSinkiKatasiki.PerformClick()
        f.txtPanelKatasikiCode.Text = "P-300"
        ' No STC row has the number 99, so reading the characteristics fails with item 497.
        f.txtSTCNo.Text = "99"
        f.btnReadTokusei.PerformClick()
        Assert.Equal(clsLanguage.LanguageItemList(497), f.lblMsgPnl.Text)   ' no such number
        f.txtSTCNo.Text = "7"
        f.btnReadTokusei.PerformClick()
        ' 0.006 is the 0.003 from STC row 7 doubled. -0.2 is that row's third field, taken as is.
        Assert.Equal("0.006", f.txtTanraku.Text)                           ' alpha x 2 in parallel
        Assert.Equal("-0.2", f.txtKaihou.Text)
        ' A curve coefficient that is not a number blocks the save with item 206.
        f.txtKyokusen.Text = "abc"
        f.btnSaveKatasiki.PerformClick()
        Assert.Equal(clsLanguage.LanguageItemList(206), f.lblMsgPnl.Text)
        f.txtKyokusen.Text = "0.002"
        f.btnSaveKatasiki.PerformClick()
        Assert.Equal(clsLanguage.LanguageItemList(226), f.lblMsgPnl.Text)
        Assert.Contains(ReadLines(P("DATA", "PANEL.CSV")), Function(l) l.StartsWith("""P-300"",""0001"",""0.006"""))

        ' btnMakerHenkou turns the save into a move. Choosing index 1 moves P-300 to maker 0002
        ' after one confirmation, answered Yes.
        f.btnMakerHenkou.PerformClick()
        f.txtPanelKatasikiCode.Text = "P-300"
        f.cmbMakerNameHenkou.SelectedIndex = 1
        Using m As New ModalAnswer(Sub(d) d.DialogResult = DialogResult.Yes)
            f.btnSaveKatasiki.PerformClick()
            Assert.Single(m.Messages)
        End Using
        Assert.Contains(ReadLines(P("DATA", "PANEL.CSV")), Function(l) l.StartsWith("""P-300"",""0002"""))

        ' In delete mode the save asks for confirmation. After Yes, no line of PANEL.CSV mentions
        ' P-300.
        f.btnKatasikiSakujyo.PerformClick()
        f.txtPanelKatasikiCode.Text = "P-300"
        Using New ModalAnswer(Sub(d) d.DialogResult = DialogResult.Yes)
            f.btnSaveKatasiki.PerformClick()
        End Using
        Assert.DoesNotContain(ReadLines(P("DATA", "PANEL.CSV")), Function(l) l.Contains("P-300"))

        ' A save that cannot be written is not reported as done, and the inputs stay.
        f.btnSinkiKatasiki.PerformClick()
        f.txtPanelKatasikiCode.Text = "P-310"
        ' A directory named PANEL.CSV takes the file's place, so the write fails. One message box
        ' is expected, and the success item 226 must not appear.
        File.Delete(P("DATA", "PANEL.CSV"))
        Directory.CreateDirectory(P("DATA", "PANEL.CSV"))
        Using m As New ModalAnswer()
            f.btnSaveKatasiki.PerformClick()
            Assert.Single(m.Messages)
        End Using
        Assert.NotEqual(clsLanguage.LanguageItemList(226), f.lblMsgPnl.Text)
        ' The model code typed before the failed save stays in its box.
        Assert.Equal("P-310", f.txtPanelKatasikiCode.Text)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub CustomerPickers_ListByKanaRowAndByLetter()
        ' Open is needed only to load the data root and the lists in frmMain that the pickers
        ' read.
        Open().Dispose()
        ' The Japanese picker lists customers by the kana row of their reading. Yamada's ﾔﾏﾀﾞ
        ' falls in tab 7, whose first entry is customer 0001.
        Dim j As New dlgKokyaku
        Using New ModalAnswer(Sub(d)
                                  j.TabList.SelectedIndex = 7                              ' ヤ, as the arrow keys change it
                                  j.lstKanaYA.SelectedIndex = 0
                                  j.OK_Button.PerformClick()
                              End Sub)
            Assert.Equal(DialogResult.OK, j.ShowDialog())
        End Using
        Assert.Equal({"0001", "Yamada"}, {j.sKokyakuCode, j.sKokyakuName})

        ' The English picker lists customers by first letter. Tab 18's first entry is Sato,
        ' customer 0002.
        Dim e As New dlgKokyakuEN
        Using New ModalAnswer(Sub(d)
                                  e.TabList.SelectedIndex = 18                             ' S
                                  e.lstAlphabetS.SelectedIndex = 0
                                  e.OK_Button.PerformClick()
                              End Sub)
            Assert.Equal(DialogResult.OK, e.ShowDialog())
        End Using
        Assert.Equal({"0002", "Sato"}, {e.sKokyakuCode, e.sKokyakuName})
    End Sub

End Class
