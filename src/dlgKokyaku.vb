''' <summary>
''' A dialog for picking one customer entry from name lists split over twelve tabs, and handing back
''' its code and name. Load places the form at pbTop/pbLeft and fills the first tab's list. Each tab
''' change clears the shared sArrLst, refills it from clsDataAccess.GetKokyakuName using the tab
''' index, and copies the names into that tab's list box. Clicking a list item copies the matching
''' sArrLst entry into sKokyakuCode and sKokyakuName. OK closes with DialogResult.OK only after an
''' item has been clicked on the current tab.
''' </summary>
Public Class dlgKokyaku

    ''' <summary>
    ''' Read only in Load, so these must be set before the dialog is shown.
    ''' </summary>
    Public pbTop As Integer
    Public pbLeft As Integer
    Public sKokyakuCode As String
    Public sKokyakuName As String

    ''' <summary>
    ''' Holds the entries of the currently shown tab only, in the same order as that tab's list
    ''' items.
    ''' </summary>
    Private sArrLst As New clsKokyakuList

    ''' <summary>
    ''' A value of -1 means nothing is selected on the current tab, and OK refuses to close while it
    ''' is -1.
    ''' </summary>
    Private iSelectionIndex As Integer = -1

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

        sKokyakuCode = ""
        sKokyakuName = ""

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If iSelectionIndex = -1 Then
            MessageBox.Show("何も選択されていません")
            Exit Sub
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgKokyaku_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim oDat As New clsDataAccess

        Me.Top = pbTop
        Me.Left = pbLeft

        ' Fixed mode makes all twelve tab headers 30 by 20 pixels, whatever their text.
        TabList.SizeMode = TabSizeMode.Fixed
        TabList.ItemSize = New Size(30, 20)

        sArrLst.Clear()
        ' Load fills tab 0 itself, using group 0 for lstKanaA.
        If oDat.GetKokyakuName(0, sArrLst, frmMain.sArrKokyaku) Then
            Call setListItem(lstKanaA, sArrLst)
        End If

    End Sub

    Private Sub TabList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabList.SelectedIndexChanged

        Dim iTab As Integer
        Dim lst As New ListBox
        Dim oDat As New clsDataAccess

        ' The tab index serves both to pick the list box and as the group number for
        ' GetKokyakuName, so the tab order must match the Select Case below.
        iTab = DirectCast(sender, TabControl).SelectedIndex

        ' For an index outside 0 to 11, lst stays the new unattached ListBox, so the names load
        ' into a list that is never shown.
        Select Case iTab
            Case 0
                lst = lstKanaA
            Case 1
                lst = lstKanaKA
            Case 2
                lst = lstKanaSA
            Case 3
                lst = lstKanaTA
            Case 4
                lst = lstKanaNA
            Case 5
                lst = lstKanaHA
            Case 6
                lst = lstKanaMA
            Case 7
                lst = lstKanaYA
            Case 8
                lst = lstKanaRA
            Case 9
                lst = lstKanaWA
            Case 10
                lst = lstEng
            Case 11
                lst = lstNum
        End Select

        sArrLst.Clear()
        ' Switching tabs drops the old selection, so the user must click again before OK is
        ' accepted.
        iSelectionIndex = -1
        If oDat.GetKokyakuName(iTab, sArrLst, frmMain.sArrKokyaku) Then
            Call setListItem(lst, sArrLst)
        End If

        lst = Nothing
        oDat = Nothing

    End Sub

    Private Sub setListItem(ByVal objLst As System.Windows.Forms.ListBox, ByVal sArrLst As clsKokyakuList)

        Dim sKokyaku As clsKokyakuInfo
        Dim i As Integer

        ' Cleared first so that revisiting a tab does not append duplicate names.
        objLst.Items.Clear()

        i = 0
        ' Items are added in sArrLst order, which keeps list index i paired with sArrLst.Item(i).
        For Each sKokyaku In sArrLst
            objLst.Items.Add(sKokyaku.KokyakuName)
            i += 1
        Next

        iSelectionIndex = -1

    End Sub

    Private Sub lstKanaA_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles lstKanaA.SelectedIndexChanged, lstKanaKA.SelectedIndexChanged, lstKanaSA.SelectedIndexChanged, _
    lstKanaTA.SelectedIndexChanged, lstKanaNA.SelectedIndexChanged, lstKanaHA.SelectedIndexChanged, _
    lstKanaMA.SelectedIndexChanged, lstKanaYA.SelectedIndexChanged, lstKanaRA.SelectedIndexChanged, _
    lstKanaWA.SelectedIndexChanged, lstEng.SelectedIndexChanged, lstNum.SelectedIndexChanged

        Dim lst As New ListBox
        Dim sName As String

        ' All twelve list boxes share this handler, and the sender's Name picks which box to read.
        sName = DirectCast(sender, ListBox).Name
        Select Case sName
            Case "lstKanaA"
                lst = lstKanaA
            Case "lstKanaKA"
                lst = lstKanaKA
            Case "lstKanaSA"
                lst = lstKanaSA
            Case "lstKanaTA"
                lst = lstKanaTA
            Case "lstKanaNA"
                lst = lstKanaNA
            Case "lstKanaHA"
                lst = lstKanaHA
            Case "lstKanaMA"
                lst = lstKanaMA
            Case "lstKanaYA"
                lst = lstKanaYA
            Case "lstKanaRA"
                lst = lstKanaRA
            Case "lstKanaWA"
                lst = lstKanaWA
            Case "lstEng"
                lst = lstEng
            Case "lstNum"
                lst = lstNum
        End Select

        ' SelectedIndex is -1 when no item is selected, and then the stored code, name and index
        ' are left unchanged.
        If lst.SelectedIndex >= 0 Then
            ' sArrLst is reloaded on every tab change and filled in the same order as the list
            ' items, so the list index points at the matching entry in sArrLst.
            sKokyakuCode = sArrLst.Item(lst.SelectedIndex).KokyakuNo
            sKokyakuName = sArrLst.Item(lst.SelectedIndex).KokyakuName
            iSelectionIndex = lst.SelectedIndex
        End If

        lst = Nothing

    End Sub

End Class
