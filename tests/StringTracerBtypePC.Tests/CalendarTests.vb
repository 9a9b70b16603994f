''' <summary>dlgCalendar: one month, days with measurements marked, a picked day returned as yyyyMMdd.</summary>
Public Class CalendarTests

    ''' <summary>
    ''' Scans every cell of every row for the one whose Tag equals the day number; cells with no Tag
    ''' are skipped, and First throws if the month on show has no such day.
    ''' </summary>
    Private Shared Function Cell(d As dlgCalendar, day As Integer) As DataGridViewCell
        Return d.GridCalendar.Rows.Cast(Of DataGridViewRow).SelectMany(Function(r) r.Cells.Cast(Of DataGridViewCell)).
            First(Function(c) c.Tag IsNot Nothing AndAlso CInt(c.Tag) = day)
    End Function

    <Fact>
    Public Sub MarksTheDaysWithMeasurements_AndReturnsThePickedDay()
        Reset()
        ' m0 is the current month and m1 the next, so the current month has two marked days (05
        ' and 20) and the next month has one (03), which appears only after btnNext is pressed
        ' once.
        Dim m0 = Today.ToString("yyyyMM"), m1 = Today.AddMonths(1).ToString("yyyyMM")
        WriteUtf8(P("DATA", "DATA.CSV"), DataRow("0001", m0 & "05", "1000S100.CSV"), DataRow("0001", m0 & "20", "1100S100.CSV"),
                  DataRow("0002", m1 & "03", "0900S100.CSV"))
        Reload()
        Dim seen As New List(Of String)
        Dim dlg As New dlgCalendar
        Assert.Equal("", dlg.sSelectDate)
        ' The handler answers each modal window; a message box reaching it is closed at once, so
        ' only the calendar itself runs the steps below.
        Using m As New ModalAnswer(Sub(f)
                                       If ModalAnswer.MessageText(f) IsNot Nothing Then f.Close() : Return
                                       Dim d = DirectCast(f, dlgCalendar)
                                       seen.Add(d.GridCalendar.Columns(0).HeaderText)
                                       seen.Add(CStr(Cell(d, 5).Value) & " " & CStr(Cell(d, 20).Value) & " " & CStr(Cell(d, 6).Value))
                                       ' Clicked from the message loop, as a user does: the message box
                                       ' then opens outside this answer.
                                       d.BeginInvoke(Sub()
                                                         ' OK with no day picked must raise message 462 and
                                                         ' leave the dialog visible, which seen records as
                                                         ' "True".
                                                         d.OK_Button.PerformClick()        ' no day yet: message, stays open
                                                         seen.Add(d.Visible.ToString)
                                                         d.btnNext.PerformClick()
                                                         seen.Add(CStr(Cell(d, 3).Value))
                                                         ' Clicking day 3 of the next month makes it the
                                                         ' pick, so OK can close with DialogResult.OK and
                                                         ' sSelectDate becomes m1 & "03".
                                                         Raise(d.GridCalendar, "OnCellClick", New DataGridViewCellEventArgs(Cell(d, 3).ColumnIndex, Cell(d, 3).RowIndex))
                                                         d.OK_Button.PerformClick()
                                                     End Sub)
                                   End Sub)
            Assert.Equal(DialogResult.OK, dlg.ShowDialog())
            Assert.Equal({clsLanguage.LanguageItemList(462)}, m.Messages)
        End Using
        ' The first column header is 日, each day with measurements carries a trailing ●, and an
        ' unmarked day such as 6 shows only its number.
        Assert.Equal({"日", "5● 20● 6", "True", "3●"}, seen)
        Assert.Equal(m1 & "03", dlg.sSelectDate)
    End Sub

    <Fact>
    Public Sub Cancel_ReturnsCancel()
        Reset()
        Dim dlg As New dlgCalendar
        ' Cancel closes the dialog with DialogResult.Cancel without raising a message.
        Using New ModalAnswer(Sub(f) DirectCast(f, dlgCalendar).Cancel_Button.PerformClick())
            Assert.Equal(DialogResult.Cancel, dlg.ShowDialog())
        End Using
    End Sub

End Class
