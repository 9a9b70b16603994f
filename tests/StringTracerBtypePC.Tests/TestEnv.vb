Imports System.Text

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The program's data root is one level above its .exe: here tests\...\bin, beside bin\app.
''' Reset lays it out afresh with the shipped LANGUAGE, EXCEL and STC folders.
''' </summary>
Public Module TestEnv

    Public ReadOnly Property Root As String = Path.GetFullPath(Path.Combine(Application.StartupPath, ".."))

    Public ReadOnly Property RepoRoot As String
        Get
            Dim d As String = Root
            Do Until File.Exists(Path.Combine(d, "src", "StringTracerBtypePC.vbproj"))
                d = Path.GetDirectoryName(d)
            Loop
            Return d
        End Get
    End Property

    Public Function P(ParamArray parts() As String) As String
        Return Path.Combine({Root}.Concat(parts).ToArray())
    End Function

    ''' <summary>Fresh data root in the given language; masters loaded into frmMain.</summary>
    Public Sub Reset(Optional lang As String = "ja")
        For Each d In {"DATA", "CSV", "UNKNOWN", "BACKUP", "LANGUAGE", "EXCEL", "STC", "CARD", "BK"}
            If Directory.Exists(P(d)) Then Directory.Delete(P(d), True)
        Next
        For Each d In {"LANGUAGE", "EXCEL", "STC"}
            Directory.CreateDirectory(P(d))
            For Each f In Directory.GetFiles(Path.Combine(RepoRoot, d))
                File.Copy(f, P(d, Path.GetFileName(f)))
            Next
        Next
        File.Copy(P("LANGUAGE", If(lang = "ja", "Language.ja", "Language.en-us")), P("LANGUAGE", "Language.def"), True)
        Assert.True(clsLanguage.SetLanguageInfo())
        Reload()
    End Sub

    ''' <summary>Reads the master files into the lists of frmMain, as the start does.</summary>
    Public Sub Reload()
        Dim msg As String = ""
        Assert.True(Main.fReadData(msg), msg)
    End Sub

    ''' <summary>The default instance of frmMain that the screens read their lists from.</summary>
    Public ReadOnly Property Main As frmMain
        Get
            Return StringTracerBtypePC.My.MyProject.Forms.frmMain
        End Get
    End Property

    Public Sub WriteUtf8(path As String, ParamArray lines() As String)
        Directory.CreateDirectory(IO.Path.GetDirectoryName(path))
        File.WriteAllText(path, String.Join(vbCrLf, lines) & vbCrLf, New UTF8Encoding(False))
    End Sub

    Public Function ReadLines(path As String) As String()
        Return File.ReadAllLines(path, Encoding.UTF8)
    End Function

    ''' <summary>Presses a button that opens the customer picker of the current language, and picks a customer.</summary>
    Public Sub PickCustomer(button As Button, code As String, name As String)
        Using New ModalAnswer(Sub(d)
                                  If TypeOf d Is dlgKokyaku Then
                                      DirectCast(d, dlgKokyaku).sKokyakuCode = code : DirectCast(d, dlgKokyaku).sKokyakuName = name
                                  Else
                                      DirectCast(d, dlgKokyakuEN).sKokyakuCode = code : DirectCast(d, dlgKokyakuEN).sKokyakuName = name
                                  End If
                                  d.DialogResult = DialogResult.OK
                              End Sub)
            button.PerformClick()
        End Using
    End Sub

    ''' <summary>Presses a button that opens dlgCalendar, and picks a day.</summary>
    Public Sub PickDate(button As Button, day As String)
        Using New ModalAnswer(Sub(d)
                                  DirectCast(d, dlgCalendar).sSelectDate = day
                                  d.DialogResult = DialogResult.OK
                              End Sub)
            button.PerformClick()
        End Using
    End Sub

    ''' <summary>Presses a button that opens dlgDrive, and picks a drive root.</summary>
    Public Sub PickDrive(button As Button, root As String)
        Using New ModalAnswer(Sub(d)
                                  DirectCast(d, dlgDrive).pSetDrive = root
                                  d.DialogResult = DialogResult.OK
                              End Sub)
            button.PerformClick()
        End Using
    End Sub

    ''' <summary>Raises a control's event as the user's input would, through its protected On... method.</summary>
    Public Sub Raise(c As Control, method As String, args As EventArgs)
        c.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {args.GetType()}, Nothing).Invoke(c, {args})
    End Sub

    ''' <summary>A customer row of USER.CSV (14 columns, as pfWriteCsvData writes them).</summary>
    Public Function UserRow(code As String, name As String, Optional kana As String = "ﾃｽﾄ", Optional maker As String = "", Optional model As String = "") As String
        Return $"""{code}"",""{name}"",""{kana}"",""site"",""1000001"",""addr"",""0312345678"","""",""a@b.jp"",""{maker}"",""{model}"","""",""2026/01/01"",""2026/01/01"","
    End Function

    ''' <summary>A measurement record of DATA.CSV.</summary>
    Public Function DataRow(code As String, dateDir As String, file As String) As String
        Return $"""{code}"",""{dateDir}"",""{file}"",""{file.Substring(4, 2)}"","
    End Function

    ''' <summary>
    ''' A measurement file as the tracer writes it (Shift-JIS): six header lines, then rows of a
    ''' date-time and 18 values, four a string (current, voltage, two summary slots). The curve
    ''' runs from the open-circuit end (I=0, V=Voc) to the short-circuit end (I=Isc, V=0).
    ''' The summary slots follow clsGraph: row 0 Voc/Pm/FF, row 1 Ipm/Vpm, row 2 Rs/rate,
    ''' row n-2 irradiance, row n-1 irradiance after / temperature.
    ''' </summary>
    Public Sub WriteMeasurement(path As String, Optional points As Integer = 10, Optional irradiance As String = "800",
                                Optional temperature As String = "45", Optional stcRow As String = "")
        Dim lines As New List(Of String)
        lines.Add("StringTracer,B")
        lines.Add($"h,h,h,h,h,h,{points}点,h,h,h,h,h,h,1000")
        lines.Add("h")
        lines.Add("h,h,h,h,h,h," & If(stcRow = "", "h,h,h,h,h,h,h,h,h,h,h,h", stcRow))
        lines.Add(",1,,,,1,,,,,,,,,,")
        lines.Add("time,I1,V1,a1,b1,I2,V2,a2,b2,I3,V3,a3,b3,I4,V4,a4,b4,x,y")
        For r As Integer = 0 To points - 1
            Dim i As Double = 8.0 * r / (points - 1)
            Dim v As Double = 400.0 * (1 - Math.Pow(r / (points - 1), 4))
            Dim a As String = "0", b As String = "0"
            Select Case r
                Case 0 : a = "2400" : b = "0.75"
                Case 1 : a = "7.5" : b = "320"
                Case 2 : a = "1.2" : b = "2"
                Case points - 2 : a = irradiance : b = "0"
                Case points - 1 : a = irradiance : b = temperature
            End Select
            Dim st As String = $"{i:0.000},{v:0.0},{a},{b}"
            lines.Add($"2026/12/01 10:00:{r:00},{st},{st},{st},{st},0,0")
        Next
        Directory.CreateDirectory(IO.Path.GetDirectoryName(path))
        File.WriteAllLines(path, lines, Encoding.GetEncoding(932))
    End Sub

End Module

''' <summary>
''' Answers modal windows (dialogs, message boxes) that the code under test opens: a WinForms
''' timer polls the open forms while the modal loop runs and hands each new modal form to the
''' answer. Message box texts are collected in Messages.
''' </summary>
Public Class ModalAnswer
    Implements IDisposable

    Private WithEvents _timer As New Timer With {.Interval = 50}
    Private ReadOnly _answer As Action(Of Form)
    Private ReadOnly _seen As New HashSet(Of Form)
    Public ReadOnly Messages As New List(Of String)
    Private _failure As Exception

    ''' <summary>With no answer, message boxes get their default button and other dialogs Cancel.</summary>
    Public Sub New(Optional answer As Action(Of Form) = Nothing)
        _answer = answer
        _timer.Start()
    End Sub

    Public Shared Function MessageText(f As Form) As String
        Dim fi = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Return If(fi Is Nothing, Nothing, CStr(fi.GetValue(f)))
    End Function

    Private Sub Tick(sender As Object, e As EventArgs) Handles _timer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Modal OrElse Not f.Visible OrElse _seen.Contains(f) Then Continue For
            _seen.Add(f)
            Dim msg As String = MessageText(f)
            If msg IsNot Nothing Then
                Messages.Add(msg)
                If _answer Is Nothing Then f.DialogResult = DialogResult.OK : f.Close() : Continue For
            End If
            Try
                If _answer IsNot Nothing Then
                    _answer(f)
                Else
                    f.DialogResult = DialogResult.Cancel
                End If
            Catch ex As Exception
                ' A failed answer closes the window, so the test fails instead of waiting.
                _failure = ex
                f.Close()
            End Try
        Next
    End Sub

    ''' <summary>Types a full path into an open or save file dialog and presses its OK button.</summary>
    Public Shared Sub ChooseFile(f As Form, path As String)
        Dim box = AllControls(f).OfType(Of ComboBox).First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown)
        box.Text = path
        DirectCast(f.AcceptButton, Button).PerformClick()
    End Sub

    ''' <summary>Picks a folder in a folder browser and presses OK.</summary>
    Public Shared Sub ChooseFolder(f As Form, path As String)
        Dim owner = CType(f.GetType().GetField("owner", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), FolderBrowserDialog)
        owner.SelectedPath = path
        f.DialogResult = DialogResult.OK
    End Sub

    Public Shared Function AllControls(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        _timer.Stop()
        _timer.Dispose()
        If _failure IsNot Nothing Then Throw New Exception("answer failed", _failure)
    End Sub
End Class
