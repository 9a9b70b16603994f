''' <summary>
''' Main menu window that loads the maker, panel, customer and measurement tables into four public
''' lists when it opens, and shows its captions in the selected language. If any table fails to
''' load, it shows a red error message and disables the buttons that depend on the data, leaving
''' only data maintenance and input enabled. Each menu button opens another form as a modal dialog
''' centred on this one. The end button closes the form and stops the whole application.
''' </summary>
Public Class frmMain

#Region "フォーム変数"
    ''' <summary>
    ''' Filled by fReadData during Load; the lists are public, so they are filled before any menu
    ''' dialog can be opened.
    ''' </summary>
    Public sArrSokutei As New ArrayList
    Public sArrKokyaku As New ArrayList
    Public sArrPanel As New ArrayList
    Public sArrMaker As New ArrayList

#End Region

    Public Sub New()
        InitializeComponent()
        ' Centres the form on screen before Load runs; Load then moves it up by 24 pixels.
        Me.StartPosition = FormStartPosition.CenterScreen
    End Sub

    '------------------------------------------------------------------------------------------------
    '
    '   機能・・フォーム
    '
    '------------------------------------------------------------------------------------------------
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' 言語設定  add start 2022/12/20
        If SetLanguageInfo() = False Then
            MessageBox.Show("data read error : language", "error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End If
        ' Caption and button texts are read by index from LanguageItemList. Load carries on to
        ' these lines even when SetLanguageInfo has reported a failure.
        Me.Text = LanguageItemList(525)
        btnInpCSV.Text = LanguageItemList(3)
        btnOutCSV.Text = LanguageItemList(4)
        btnWariate.Text = LanguageItemList(5)
        btnMaintenance.Text = LanguageItemList(6)
        btnGraph.Text = LanguageItemList(7)
        btnDataHosyu.Text = LanguageItemList(8)
        btnEnd.Text = LanguageItemList(9)
        ' 言語設定 add end 2022/12/20
        Dim sMsg As String = ""
        ' Shifts the form up from its centred position, and the fixed single border stops the user
        ' from resizing it.
        Me.Top = Me.Top - 24
        lblMsg.Visible = False
        Me.FormBorderStyle = FormBorderStyle.FixedSingle

        ' On a load failure the error text takes the place of the hidden message label. Graph,
        ' maintenance, assignment and output are disabled because they work on the loaded data.
        ' Data maintenance is explicitly left enabled so the data can be repaired, and input from
        ' CSV is not touched.
        If fReadData(sMsg) = False Then
            lblMsg.Visible = True
            lblMsg.ForeColor = Color.Red
            lblMsg.Text = sMsg
            btnGraph.Enabled = False
            btnMaintenance.Enabled = False
            btnWariate.Enabled = False
            btnOutCSV.Enabled = False
            btnDataHosyu.Enabled = True
        End If

        ' The version shown comes from the running assembly's metadata, in the form
        ' major.minor.build.revision.
        Dim ver As System.Version = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version
        'バージョン情報 追加 ver2.1 -004 のデバッグ 2023/08/04
        lblVer.Text = "バージョン情報 (Ver" + ver.ToString + ")"
        ' 言語設定 相間ラベル 2025/01/27
        lblSpst_typeNo.Text = LanguageItemList(537) 'add 2025/02/18
        ' These two labels get their text here, after the data load, so they are set whether the
        ' load succeeded or not.
        lblSpst_typeNo2.Text = LanguageItemList(538) 'add 2025/02/18

    End Sub

    Private Sub frmMain_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Runs on every activation, for example when a modal dialog closes, so the window always
        ' returns to this fixed size.
        Me.Height = 452
        Me.Width = 528

    End Sub

    '------------------------------------------------------------------------------------------------
    '
    '   機能・・ボタンクリック
    '
    '------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' SDカードデータ取り込みボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnInpCSV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInpCSV.Click
        ' ShowDialog blocks until the child form closes, so only one menu function is open at a
        ' time.
        Dim f As StringTracerBtypePC.frmInputCSV = New StringTracerBtypePC.frmInputCSV()

        f.StartPosition = FormStartPosition.CenterParent
        f.ShowDialog()
    End Sub

    ''' <summary>
    ''' SDカードへの書き込みボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnOutCSV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOutCSV.Click
        Dim f As StringTracerBtypePC.frmOutPutCsv = New StringTracerBtypePC.frmOutPutCsv()

        f.StartPosition = FormStartPosition.CenterParent
        f.ShowDialog()
    End Sub

    ''' <summary>
    ''' 顧客情報管理ボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnMaintenance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMaintenance.Click
        Dim f As StringTracerBtypePC.frmMaintenance = New StringTracerBtypePC.frmMaintenance()

        f.StartPosition = FormStartPosition.CenterParent
        f.ShowDialog()
    End Sub

    ''' <summary>
    ''' グラフ表示ボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnGraph_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGraph.Click
        Dim f As StringTracerBtypePC.frmGraph = New StringTracerBtypePC.frmGraph()

        f.StartPosition = FormStartPosition.CenterParent
        f.ShowDialog()
    End Sub

    ''' <summary>
    ''' 顧客情報の割当ボタンクリック 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnWariate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWariate.Click
        Dim f As StringTracerBtypePC.frmWariate = New StringTracerBtypePC.frmWariate()
        f.StartPosition = FormStartPosition.CenterParent
        f.ShowDialog()
    End Sub

    ''' <summary>
    ''' データ保守ボタンクリック
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnDataHosyu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDataHosyu.Click
        Dim f As StringTracerBtypePC.frmDataHosyu = New StringTracerBtypePC.frmDataHosyu()
        f.StartPosition = FormStartPosition.CenterParent
        f.ShowDialog()
    End Sub

    ''' <summary>
    ''' 終了ボタンクリック 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnd.Click
        ' After closing and disposing, End stops the whole process at once, not just this form.
        Me.Close()
        Me.Dispose()
        End
    End Sub


    '------------------------------------------------------------------------------------------------
    '
    '   機能・・原紙マスタデータ取得
    '
    '------------------------------------------------------------------------------------------------
    ''' <summary>
    ''' DB読み込み
    ''' </summary>
    ''' <param name="sErrMsg"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function fReadData(ByRef sErrMsg As String) As Boolean
        ' All four tables are attempted even after one fails, so the message can report every
        ' failed table in one pass.
        Dim db As New clsDataAccess
        Dim bResult As Boolean = True

        ' The ByRef message is reset first, so text from an earlier call is never kept.
        sErrMsg = ""

        If db.SetMakerTbl(sArrMaker) = False Then
            sErrMsg += LanguageItemList(10) 'modify 言語統合 2023/03/16
            bResult = False
        End If

        If db.SetPanelTbl(sArrPanel) = False Then
            ' Item 15 goes in only when an earlier load has already failed, so it works as a
            ' separator between failure texts. Example: if maker and panel both fail, the message
            ' is items 10, 15, 11 and then 14.
            If Not bResult Then
                sErrMsg += LanguageItemList(15) 'modify 言語統合 2023/03/16
            End If
            sErrMsg += LanguageItemList(11) 'modify 言語統合 2023/03/16
            bResult = False
        End If

        If db.SetKokyakuTbl(sArrKokyaku) = False Then
            If Not bResult Then
                sErrMsg += LanguageItemList(15) 'modify 言語統合 2023/03/16
            End If
            sErrMsg += LanguageItemList(12) 'modify 言語統合 2023/03/16
            bResult = False
        End If

        If db.SetSokuteiTbl(sArrSokutei) = False Then
            If Not bResult Then
                sErrMsg += LanguageItemList(15) 'modify 言語統合 2023/03/16
            End If
            sErrMsg += LanguageItemList(13) 'modify 言語統合 2023/03/16
            bResult = False
        End If

        ' Item 14 is added once at the end, after all failure texts. When every load succeeds, the
        ' message stays empty and the function returns True.
        If bResult = False Then
            sErrMsg += LanguageItemList(14) 'modify 言語統合 2023/03/16
        End If

        Return bResult
    End Function

End Class
