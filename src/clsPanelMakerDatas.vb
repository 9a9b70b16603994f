''' <summary>
''' Plain data holders pairing a code with a name, one for customers and one for panel makers, each
''' with a typed list class.
''' </summary>
Public Class clsKokyakuInfo

    ''' <summary>
    ''' Empty strings rather than Nothing, so both properties can be read before any assignment.
    ''' </summary>
    Public Sub New()

        mKokyakuNo = String.Empty
        mKokyakuName = String.Empty

    End Sub

    ''' <summary>
    ''' Stores the arguments as given; Nothing passed here stays Nothing.
    ''' </summary>
    Public Sub New(ByVal No As String, ByVal Name As String)

        mKokyakuNo = No
        mKokyakuName = Name

    End Sub

    Private mKokyakuNo As String


    Public Property KokyakuNo() As String
        Get
            Return Me.mKokyakuNo
        End Get
        Set(ByVal value As String)
            Me.mKokyakuNo = value
        End Set
    End Property


    Private mKokyakuName As String

    Public Property KokyakuName() As String
        Get
            Return Me.mKokyakuName
        End Get
        Set(ByVal value As String)
            Me.mKokyakuName = value
        End Set
    End Property


End Class


''' <summary>
''' Adds no members; a named List(Of clsKokyakuInfo).
''' </summary>
Public Class clsKokyakuList
    Inherits List(Of clsKokyakuInfo)


End Class

Public Class clsPanelMakerInfo

    ''' <summary>
    ''' Same empty-string defaults as clsKokyakuInfo.
    ''' </summary>
    Public Sub New()

        mPanelMakerCD = String.Empty
        mPanelMakerName = String.Empty

    End Sub

    Public Sub New(ByVal CD As String, ByVal Name As String)

        mPanelMakerCD = CD
        mPanelMakerName = Name

    End Sub

    Private mPanelMakerCD As String


    Public Property PanelMakerCD() As String
        Get
            Return Me.mPanelMakerCD
        End Get
        Set(ByVal value As String)
            Me.mPanelMakerCD = value
        End Set
    End Property


    Private mPanelMakerName As String

    Public Property PanelMakerName() As String
        Get
            Return Me.mPanelMakerName
        End Get
        Set(ByVal value As String)
            Me.mPanelMakerName = value
        End Set
    End Property


End Class

''' <summary>
''' Adds no members; a named List(Of clsPanelMakerInfo).
''' </summary>
Public Class clsPanelMakerList
    Inherits List(Of clsPanelMakerInfo)


End Class
