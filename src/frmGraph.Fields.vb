''' <summary>
''' グラフコントロールの各種設定画面
''' </summary>
Partial Public Class frmGraph
    Inherits System.Windows.Forms.Form

    Dim clsDef As New clsDefine
    Dim clsFIO As New clsFileIO
    Dim clsDlg As New clsDialog
    Dim clsGra As New clsGraph
    Dim clsDA As New clsDataAccess

    Dim GraphControlTop As Integer = 460
    Dim GraphControlLeft As Integer = 390

    Dim pMAXDAY As Integer = 0
    Dim pCURDAY As Integer = 0

    ''' <summary>
    ''' VB array bounds are upper indices, so this array holds 21 elements (0 to 20) and the next
    ''' holds 17 (0 to 16).
    ''' </summary>
    Dim iDrawPosKihon(20) As Integer
    Dim iDrawPosSyosai(16) As Integer


    ''' <summary>
    ''' Starts False and is set True in the constructor only after InitializeComponent returns.
    ''' </summary>
    Dim bEventMsk As Boolean = False

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

        ' このフォームの判定を有効にして、イベントへの対応を開始します。
        bEventMsk = True

        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    End Sub
End Class
