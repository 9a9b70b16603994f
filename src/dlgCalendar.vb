''' <summary>
''' Date-pick dialog: one month at a time, days with registered measurements marked "●". On OK,
''' sSelectDate holds the picked day as yyyyMMdd; it stays "" until a day is clicked.
''' </summary>
Public Class dlgCalendar

    ''' <summary>
    ''' Screen coordinates that the Load handler copies to the form's Top and Left. Nothing else
    ''' reads them, so changing them later has no effect.
    ''' </summary>
    Public pbTop As Integer
    Public pbLeft As Integer
    ''' <summary>
    ''' SetMonth never clears this field. A day picked in one month therefore stays selected after
    ''' paging to another month.
    ''' </summary>
    Public sSelectDate As String = ""

    ' 表示中の月
    Private tDT As clsDefine.DTPara

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Without a pick, the dialog stays open and DialogResult is left unset.
        If sSelectDate = "" Then
            MessageBox.Show(CStr(clsLanguage.LanguageItemList(462)))
            Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgCalendar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The caller sets pbTop and pbLeft before the dialog is shown.
        Me.Top = pbTop
        Me.Left = pbLeft

        Me.Text = CStr(clsLanguage.LanguageItemList(457))
        btnPrev.Text = CStr(clsLanguage.LanguageItemList(458))
        btnNext.Text = CStr(clsLanguage.LanguageItemList(459))
        OK_Button.Text = CStr(clsLanguage.LanguageItemList(460))
        Cancel_Button.Text = CStr(clsLanguage.LanguageItemList(461))
        lblMark.Text = CStr(clsLanguage.LanguageItemList(466))
        lblSelect.Text = CStr(clsLanguage.LanguageItemList(465))

        ' 曜日（日曜始まり）
        GridCalendar.Columns.Clear()
        ' Builds seven fixed columns, one per week name at index i. Column 0 is later coloured red
        ' and column 6 blue.
        For i As Integer = 0 To 6
            GridCalendar.Columns.Add("colWeek" & i.ToString, clsLanguage.P_WeekKindName(i))
            GridCalendar.Columns(i).Width = 41
            GridCalendar.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            GridCalendar.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next
        GridCalendar.Columns(0).DefaultCellStyle.ForeColor = Color.Red
        GridCalendar.Columns(6).DefaultCellStyle.ForeColor = Color.Blue

        ' Today is fixed once when the dialog loads. SetMonth shades that date in every month it
        ' draws, so it is found only when paging back to the current month.
        tDT.dtToDay = Today
        SetMonth(Today.Year, Today.Month)

    End Sub

    ''' <summary>
    ''' 指定月のカレンダーを表示する
    ''' </summary>
    Private Sub SetMonth(ByVal iYear As Integer, ByVal iMonth As Integer)
        Dim oDat As New clsDataAccess
        ' sMark(30) holds 31 slots, one per possible day at index day-1. A slot left as Nothing
        ' adds nothing to the cell text.
        Dim sMark(30) As String

        tDT.iYear = iYear
        tDT.iMonth = iMonth
        tDT.iDaysInMonth = Date.DaysInMonth(iYear, iMonth)
        ' DayOfWeek counts Sunday as 0, which matches column 0 of the grid. This value is the
        ' column offset of day 1.
        tDT.dWeekday = New Date(iYear, iMonth, 1).DayOfWeek

        lblMonth.Text = iYear.ToString & CStr(clsLanguage.LanguageItemList(463)) & iMonth.ToString & CStr(clsLanguage.LanguageItemList(464))

        '測定データのある日に●
        oDat.GetKeisokuMonth("", iYear.ToString("0000") & iMonth.ToString("00") & "01", sMark, frmMain.sArrSokutei)

        GridCalendar.Rows.Clear()
        ' Six rows always fit a month. The furthest cell is offset 6 plus day 31, which is index
        ' 36, in row 5.
        GridCalendar.Rows.Add(6)
        For iDay As Integer = 1 To tDT.iDaysInMonth
            ' Worked example: when the 1st is a Wednesday (3), day 10 gives iPos 12, which is row
            ' 1, column 5.
            Dim iPos As Integer = iDay - 1 + CInt(tDT.dWeekday)
            With GridCalendar.Rows(iPos \ 7).Cells(iPos Mod 7)
                .Value = iDay.ToString & sMark(iDay - 1)
                ' Cells outside the month keep Tag Nothing, and CellClick uses that to ignore
                ' them. Rows are rebuilt on every call, so old tags and today's shading never
                ' linger.
                .Tag = iDay
                If New Date(iYear, iMonth, iDay) = tDT.dtToDay Then
                    .Style.BackColor = Color.LightYellow
                End If
            End With
        Next
        GridCalendar.ClearSelection()

        oDat = Nothing
    End Sub

    Private Sub btnPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        ' AddMonths handles the change of year. January 2024 steps back to December 2023.
        Dim dt As Date = New Date(tDT.iYear, tDT.iMonth, 1).AddMonths(-1)
        SetMonth(dt.Year, dt.Month)
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Dim dt As Date = New Date(tDT.iYear, tDT.iMonth, 1).AddMonths(1)
        SetMonth(dt.Year, dt.Month)
    End Sub

    ''' <summary>
    ''' 日付をクリックして選択する
    ''' </summary>
    Private Sub GridCalendar_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles GridCalendar.CellClick
        ' A click on a column header gives RowIndex -1.
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
        Dim oDay As Object = GridCalendar.Rows(e.RowIndex).Cells(e.ColumnIndex).Tag
        If oDay Is Nothing Then Exit Sub

        ' The date is built from the month on screen plus the clicked cell's day number.
        sSelectDate = New Date(tDT.iYear, tDT.iMonth, CInt(oDay)).ToString("yyyyMMdd")
        lblSelect.Text = CStr(clsLanguage.LanguageItemList(465)) & clsLanguage.DirDateToDispString(sSelectDate)
    End Sub

End Class
