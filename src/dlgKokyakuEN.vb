''' <summary>
''' A modal dialog for picking a customer, with customer names split across tabs of ListBoxes. The
''' chosen customer's code and name go back to the caller through public fields. On load it moves to
''' pbTop/pbLeft and fills the first tab's list. Each tab switch clears the shared sArrLst, passes
''' the tab index to GetKokyakuNameEN and refills that tab's ListBox from it. List rows line up with
''' sArrLst by index, so a selection reads its record directly, and iSelectionIndex decides whether
''' OK may close the dialog. The caller sets the position before showing the dialog and reads
''' sKokyakuCode/sKokyakuName after an OK result.
''' </summary>
Public Class dlgKokyakuEN

  ''' <summary>
  ''' Position set by the caller and applied to Top/Left in the Load event, so it must be assigned
  ''' before the dialog is shown.
  ''' </summary>
  Public pbTop As Integer
  Public pbLeft As Integer
  ''' <summary>
  ''' Written only when a list row is selected; Cancel does not reset it, so callers should check
  ''' DialogResult before trusting it.
  ''' </summary>
  Public sKokyakuCode As String
  Public sKokyakuName As String
  ''' <summary>
  ''' Holds the records behind whichever ListBox was filled last; its item order matches that list's
  ''' rows one to one.
  ''' </summary>
  Private sArrLst As New clsKokyakuList
  ''' <summary>
  ''' -1 means no usable selection; every refill of a list resets it.
  ''' </summary>
  Private iSelectionIndex As Integer = -1

  Public Sub New()
    InitializeComponent()

    ' Starting empty means a caller reading the fields when nothing was ever picked gets "" rather
    ' than Nothing.
    sKokyakuCode = ""
    sKokyakuName = ""
  End Sub

#Region "Form Functions Event"

#Region "OK_Button Click Event"

  Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
    ' Switching tabs sets this back to -1, so OK needs a row picked in the list currently loaded.
    If iSelectionIndex = -1 Then
      MessageBox.Show("Nothing is selected")
      Return
    End If

    Me.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub

#End Region

#Region "Cancel_Button Click Event"

  Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

#End Region

#Region "dlgKokyakuEN Load Event"

  Private Sub dlgKokyakuEN_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    ' OnceData Class Instance
    Dim DAController As New clsDataAccess

    Me.Top = pbTop
    Me.Left = pbLeft

    ' タブの文字の大きさを調整する
    Me.TabList.SizeMode = TabSizeMode.Fixed
    ' Fixed-size 30x20 tabs keep all 28 tab headers the same small size.
    Me.TabList.ItemSize = New Size(30, 20)

    ' Only the first tab's list (index 0) is loaded here; the other lists stay empty until their
    ' tab is opened.
    sArrLst.Clear()
    ' 客先名取得
    If DAController.GetKokyakuNameEN(0, sArrLst, frmMain.sArrKokyaku) = True Then
      ' ListBoxに客先名を表示する
      Call setListItem(lstAlphabetA, sArrLst)
    End If
  End Sub

#End Region

#Region "TabList SelectedIndexChanged Event"

  Private Sub TabList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabList.SelectedIndexChanged
    Dim iTablePos As Integer
    Dim objLst As New ListBox

    ' OnceData Class Instance
    Dim DAController As New clsDataAccess

    ' Tab index 0-25 maps to lstAlphabetA-Z, 26 to lstNum and 27 to lstOthers; any other index
    ' leaves objLst as the unattached new ListBox, so nothing visible is filled.
    iTablePos = CType(sender, TabControl).SelectedIndex
    Select Case iTablePos
      Case 0
        objLst = lstAlphabetA
      Case 1
        objLst = lstAlphabetB
      Case 2
        objLst = lstAlphabetC
      Case 3
        objLst = lstAlphabetD
      Case 4
        objLst = lstAlphabetE
      Case 5
        objLst = lstAlphabetF
      Case 6
        objLst = lstAlphabetG
      Case 7
        objLst = lstAlphabetH
      Case 8
        objLst = lstAlphabetI
      Case 9
        objLst = lstAlphabetJ
      Case 10
        objLst = lstAlphabetK
      Case 11
        objLst = lstAlphabetL
      Case 12
        objLst = lstAlphabetM
      Case 13
        objLst = lstAlphabetN
      Case 14
        objLst = lstAlphabetO
      Case 15
        objLst = lstAlphabetP
      Case 16
        objLst = lstAlphabetQ
      Case 17
        objLst = lstAlphabetR
      Case 18
        objLst = lstAlphabetS
      Case 19
        objLst = lstAlphabetT
      Case 20
        objLst = lstAlphabetU
      Case 21
        objLst = lstAlphabetV
      Case 22
        objLst = lstAlphabetW
      Case 23
        objLst = lstAlphabetX
      Case 24
        objLst = lstAlphabetY
      Case 25
        objLst = lstAlphabetZ
      Case 26
        objLst = lstNum
      Case 27
        objLst = lstOthers
    End Select

    ' The shared buffer is emptied and the selection dropped before the fetch, so stale records
    ' from the previous tab cannot be read through the new list.
    sArrLst.Clear()
    iSelectionIndex = -1
    ' 客先名の取得
    If DAController.GetKokyakuNameEN(iTablePos, sArrLst, frmMain.sArrKokyaku) = True Then
      ' ListBoxの削除と値の追加
      Call setListItem(objLst, sArrLst)
    End If

    ' Finalize
    objLst = Nothing
    DAController = Nothing

  End Sub

#End Region

  ''' <summary>
  ''' ListBoxの削除と値の追加を行う
  ''' </summary>
  ''' <param name="objLst"></param>
  ''' <param name="sArrLst"></param>
  ''' <remarks></remarks>
  Private Sub setListItem(ByVal objLst As ListBox, ByVal sArrLst As clsKokyakuList)
    Dim iCnt As Integer

    ' Old rows are removed first; rows are then added in sArrLst order, so row i shows sArrLst
    ' item i.
    objLst.Items.Clear()

    iCnt = 0
    For Each Opt As clsKokyakuInfo In sArrLst
      objLst.Items.Add(Opt.KokyakuName)
      iCnt = iCnt + 1
    Next Opt

    ' The list contents were replaced, so no earlier selection can still apply.
    iSelectionIndex = -1

  End Sub

#Region "List SelectedIndexChanged Event"

  Private Sub lstAlphabet_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles lstAlphabetA.SelectedIndexChanged, lstAlphabetB.SelectedIndexChanged, lstAlphabetC.SelectedIndexChanged, lstAlphabetD.SelectedIndexChanged, lstAlphabetE.SelectedIndexChanged, _
            lstAlphabetF.SelectedIndexChanged, lstAlphabetG.SelectedIndexChanged, lstAlphabetH.SelectedIndexChanged, lstAlphabetI.SelectedIndexChanged, lstAlphabetJ.SelectedIndexChanged, _
            lstAlphabetK.SelectedIndexChanged, lstAlphabetL.SelectedIndexChanged, lstAlphabetM.SelectedIndexChanged, lstAlphabetN.SelectedIndexChanged, lstAlphabetO.SelectedIndexChanged, _
            lstAlphabetP.SelectedIndexChanged, lstAlphabetQ.SelectedIndexChanged, lstAlphabetR.SelectedIndexChanged, lstAlphabetS.SelectedIndexChanged, lstAlphabetT.SelectedIndexChanged, _
            lstAlphabetU.SelectedIndexChanged, lstAlphabetV.SelectedIndexChanged, lstAlphabetW.SelectedIndexChanged, lstAlphabetX.SelectedIndexChanged, lstAlphabetY.SelectedIndexChanged, _
            lstAlphabetZ.SelectedIndexChanged, lstNum.SelectedIndexChanged, lstOthers.SelectedIndexChanged

    Dim objLst As New ListBox
    Dim sName As String

    ' One handler serves all 28 lists; the sender's control name picks which list to read.
    sName = CType(sender, ListBox).Name
    Select Case sName
      Case "lstAlphabetA"
        objLst = lstAlphabetA
      Case "lstAlphabetB"
        objLst = lstAlphabetB
      Case "lstAlphabetC"
        objLst = lstAlphabetC
      Case "lstAlphabetD"
        objLst = lstAlphabetD
      Case "lstAlphabetE"
        objLst = lstAlphabetE
      Case "lstAlphabetF"
        objLst = lstAlphabetF
      Case "lstAlphabetG"
        objLst = lstAlphabetG
      Case "lstAlphabetH"
        objLst = lstAlphabetH
      Case "lstAlphabetI"
        objLst = lstAlphabetI
      Case "lstAlphabetJ"
        objLst = lstAlphabetJ
      Case "lstAlphabetK"
        objLst = lstAlphabetK
      Case "lstAlphabetL"
        objLst = lstAlphabetL
      Case "lstAlphabetM"
        objLst = lstAlphabetM
      Case "lstAlphabetN"
        objLst = lstAlphabetN
      Case "lstAlphabetO"
        objLst = lstAlphabetO
      Case "lstAlphabetP"
        objLst = lstAlphabetP
      Case "lstAlphabetQ"
        objLst = lstAlphabetQ
      Case "lstAlphabetR"
        objLst = lstAlphabetR
      Case "lstAlphabetS"
        objLst = lstAlphabetS
      Case "lstAlphabetT"
        objLst = lstAlphabetT
      Case "lstAlphabetU"
        objLst = lstAlphabetU
      Case "lstAlphabetV"
        objLst = lstAlphabetV
      Case "lstAlphabetW"
        objLst = lstAlphabetW
      Case "lstAlphabetX"
        objLst = lstAlphabetX
      Case "lstAlphabetY"
        objLst = lstAlphabetY
      Case "lstAlphabetZ"
        objLst = lstAlphabetZ
      Case "lstNum"
        objLst = lstNum
      Case "lstOthers"
        objLst = lstOthers
    End Select

    ' SelectedIndex is -1 when the selection is cleared, for example while Items.Clear runs, and
    ' then the previous code and name are left unchanged.
    If objLst.SelectedIndex >= 0 Then
      ' 選択されたリストに基づいて、顧客IDと客先名を設定
      sKokyakuCode = sArrLst.Item(objLst.SelectedIndex).KokyakuNo
      sKokyakuName = sArrLst.Item(objLst.SelectedIndex).KokyakuName
      iSelectionIndex = objLst.SelectedIndex
    End If

    objLst = Nothing
  End Sub

#End Region

#End Region

End Class
