''' <summary>
''' グラフコントロールの各種設定画面
''' </summary>
Partial Public Class frmGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each form instance creates its own set of these helper objects, and they exist before
    ''' InitializeComponent runs, since field initializers run before the constructor body.
    ''' </summary>
    Dim clsDef As New clsDefine
    Dim clsFIO As New clsFileIO
    Dim clsDlg As New clsDialog
    Dim clsGra As New clsGraph
    Dim clsDA As New clsDataAccess

    ''' <summary>
    ''' These start values are fixed per instance, and nothing in the constructor changes them.
    ''' </summary>
    Dim GraphControlTop As Integer = 460
    Dim GraphControlLeft As Integer = 390

    Dim pMAXDAY As Integer = 0
    Dim pCURDAY As Integer = 0

    ''' <summary>
    ''' In Visual Basic the number is the upper bound, so this array holds 21 elements (indexes 0 to
    ''' 20), and iDrawPosSyosai holds 17 (indexes 0 to 16).
    ''' </summary>
    Dim iDrawPosKihon(20) As Integer
    Dim iDrawPosSyosai(16) As Integer


    ''' <summary>
    ''' It stays False for the whole of InitializeComponent, so any events raised while the designer
    ''' code sets control values see False.
    ''' </summary>
    Dim bEventMsk As Boolean = False

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

        ' このフォームの判定を有効にして、イベントへの対応を開始します。
        bEventMsk = True

        ' This is set after InitializeComponent, so it replaces any start position the designer
        ' code set. It takes effect because it is set before the form is first shown.
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    End Sub
End Class
