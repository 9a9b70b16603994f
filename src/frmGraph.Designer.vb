Partial Class frmGraph
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
    Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
    Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
    Dim Series37 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
    Dim Series38 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
    Dim Series39 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
    Dim Series40 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
    Dim Series41 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
    Dim Series42 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
    Dim Series43 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
    Dim Series44 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
    Dim Series45 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
    Dim Series46 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
    Dim Series47 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
    Dim Series48 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
    Dim Series49 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
    Dim Series50 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
    Dim Series51 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
    Dim Series52 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
    Dim Series53 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
    Dim Series54 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
    Dim Series55 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
    Dim Series56 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
    Dim Series57 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
    Dim Series58 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
    Dim Series59 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
    Dim Series60 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
    Dim Series61 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
    Dim Series62 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
    Dim Series63 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
    Dim Series64 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
    Dim Series65 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
    Dim Series66 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
    Dim Series67 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
    Dim Series68 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
    Dim Series69 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
    Dim Series70 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
    Dim Series71 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
    Dim Series72 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
    Dim Series73 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
    Dim Series74 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
    Dim Series75 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
    Dim Series76 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGraph))
    Me.GridKihon = New System.Windows.Forms.DataGridView()
    Me.Col1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.Col2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.種別 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.Column15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.Column14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.Column17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.Column18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.Column20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.grdKihonCol10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.GridSyousai = New System.Windows.Forms.DataGridView()
    Me.grdSyosaiCol1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.grdSyosaiCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.grdSyosaiCol3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.grdSyosaiCol4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.grdSyosaiCol5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.grdSyosaiCol6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.grdSyosaiCol7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.grdSyosaiCol8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.grdSyosaiCol9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.grdSyosaiCol10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.grdSyosaiCol11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.grdSyosaiCol12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.grdSyosaiCol13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.grdSyosaiCol14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.grdSyosaiCol15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.grdSyosaiCol16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.lblSyousai = New System.Windows.Forms.Label()
    Me.btnClose = New System.Windows.Forms.Button()
    Me.lblKihonData = New System.Windows.Forms.Label()
    Me.lblMsg = New System.Windows.Forms.Label()
    Me.btnPrint = New System.Windows.Forms.Button()
    Me.chkHikaku = New System.Windows.Forms.CheckBox()
    Me.chkKokyaku = New System.Windows.Forms.CheckBox()
    Me.txtKokyakuName = New System.Windows.Forms.TextBox()
    Me.lblKokyakuName = New System.Windows.Forms.Label()
    Me.txtKeisokubi = New System.Windows.Forms.TextBox()
    Me.lblKeisokubi = New System.Windows.Forms.Label()
    Me.btnKokyakuShow = New System.Windows.Forms.Button()
    Me.btnKeisokuShow = New System.Windows.Forms.Button()
    Me.btnGraphDisp = New System.Windows.Forms.Button()
    Me.GridHikaku = New System.Windows.Forms.DataGridView()
    Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.Column21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.grdHikakuCol10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.TabControl1 = New System.Windows.Forms.TabControl()
    Me.TabPage1 = New System.Windows.Forms.TabPage()
    Me.lblStatus = New System.Windows.Forms.Label()
    Me.btnSelInpt = New System.Windows.Forms.Button()
    Me.btnSelSave = New System.Windows.Forms.Button()
    Me.btnKihonPosUp = New System.Windows.Forms.Button()
    Me.btnKihonPosDn = New System.Windows.Forms.Button()
    Me.chkCsvOut = New System.Windows.Forms.CheckBox()
    Me.lblSaidaiHirituTaniSetei = New System.Windows.Forms.Label()
    Me.lblSaidaiHirituSetei = New System.Windows.Forms.Label()
    Me.lblSaidaiHirituMidasiSetei = New System.Windows.Forms.Label()
    Me.chkKisoTokuseiSetei = New System.Windows.Forms.CheckBox()
    Me.chkKihonDataSetei = New System.Windows.Forms.CheckBox()
    Me.chkPVTokuseiSetei = New System.Windows.Forms.CheckBox()
    Me.chkIVTokuseiSetei = New System.Windows.Forms.CheckBox()
    Me.GridKihonData = New System.Windows.Forms.DataGridView()
    Me.grdKihonDataCol1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.grdKihonDataCol2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.grdKihonDataCol3 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
    Me.grdKihonDataCol4 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
    Me.grdKihonDataCol5 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
    Me.grdKihonDataCol6 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
    Me.grdKihonDataCol7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.grdKihonDataCol8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.grdKihonDataCol9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.grdKihonDataCol10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.grdKihonDataCol11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.grdKihonDataCol12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.grdKihonDataCol13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.grdKihonDataCol14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.grdKihonDataCol15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.grdKihonDataCol16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.grdKihonDataCol17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.grdKihonDataCol18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.grdKihonDataCol19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.grdKihonDataCol20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.grdKihonDataCol21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.grdKihonDataCol22 = New System.Windows.Forms.DataGridViewTextBoxColumn()
    Me.btnKihonDel = New System.Windows.Forms.Button()
    Me.btnHikakuAdd = New System.Windows.Forms.Button()
    Me.btnKihonAdd = New System.Windows.Forms.Button()
    Me.TabPage2 = New System.Windows.Forms.TabPage()
    Me.pictLegend = New System.Windows.Forms.PictureBox()
    Me.lblStatusChart = New System.Windows.Forms.Label()
    Me.chkHokan = New System.Windows.Forms.CheckBox()
    Me.lblMsgChart = New System.Windows.Forms.Label()
    Me.btnGraphDraw = New System.Windows.Forms.Button()
    Me.btnCloseGrh = New System.Windows.Forms.Button()
    Me.btnPrintGrh = New System.Windows.Forms.Button()
    Me.lblSaidaiHirituTani = New System.Windows.Forms.Label()
    Me.lblSaidaiHiritu = New System.Windows.Forms.Label()
    Me.lblSaidaiHirituMidasi = New System.Windows.Forms.Label()
    Me.chkKihonData = New System.Windows.Forms.CheckBox()
    Me.chkKisoTokusei = New System.Windows.Forms.CheckBox()
    Me.chkIVTokusei = New System.Windows.Forms.CheckBox()
    Me.chkPVTokusei = New System.Windows.Forms.CheckBox()
    Me.lblLegendTxt = New System.Windows.Forms.Label()
    Me.chaStDetail = New System.Windows.Forms.DataVisualization.Charting.Chart()
    CType(Me.GridKihon, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.GridSyousai, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.GridHikaku, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.TabControl1.SuspendLayout()
    Me.TabPage1.SuspendLayout()
    CType(Me.GridKihonData, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.TabPage2.SuspendLayout()
    CType(Me.pictLegend, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.chaStDetail, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'GridKihon
    '
    Me.GridKihon.AllowUserToDeleteRows = False
    Me.GridKihon.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
    Me.GridKihon.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Col1, Me.Col2, Me.Column2, Me.種別, Me.Column15, Me.Column1, Me.Column14, Me.Column17, Me.Column18, Me.Column20, Me.grdKihonCol10})
    Me.GridKihon.Location = New System.Drawing.Point(8, 59)
    Me.GridKihon.Name = "GridKihon"
    Me.GridKihon.RowHeadersVisible = False
    Me.GridKihon.RowTemplate.Height = 21
    Me.GridKihon.Size = New System.Drawing.Size(555, 270)
    Me.GridKihon.TabIndex = 7
    '
    'Col1
    '
    Me.Col1.HeaderText = "No"
    Me.Col1.Name = "Col1"
    Me.Col1.Width = 20
    '
    'Col2
    '
    Me.Col2.HeaderText = "顧客名"
    Me.Col2.Name = "Col2"
    Me.Col2.Width = 125
    '
    'Column2
    '
    Me.Column2.HeaderText = "測定日・時刻"
    Me.Column2.Name = "Column2"
    Me.Column2.Width = 95
    '
    '種別
    '
    Me.種別.HeaderText = "種別"
    Me.種別.Name = "種別"
    Me.種別.Width = 170
    '
    'Column15
    '
    Me.Column15.HeaderText = "顧客ｺｰﾄﾞ"
    Me.Column15.Name = "Column15"
    Me.Column15.Visible = False
    Me.Column15.Width = 80
    '
    'Column1
    '
    Me.Column1.HeaderText = "測定日"
    Me.Column1.Name = "Column1"
    Me.Column1.Visible = False
    '
    'Column14
    '
    Me.Column14.HeaderText = "ファイル名称"
    Me.Column14.Name = "Column14"
    Me.Column14.Visible = False
    '
    'Column17
    '
    Me.Column17.HeaderText = "種別ｺｰﾄﾞ"
    Me.Column17.Name = "Column17"
    Me.Column17.Visible = False
    '
    'Column18
    '
    Me.Column18.HeaderText = "パネル型式"
    Me.Column18.Name = "Column18"
    Me.Column18.Visible = False
    Me.Column18.Width = 150
    '
    'Column20
    '
    Me.Column20.HeaderText = "ﾊﾟﾈﾙﾒｰｶｰｺｰﾄﾞ"
    Me.Column20.Name = "Column20"
    Me.Column20.Visible = False
    '
    'grdKihonCol10
    '
    Me.grdKihonCol10.HeaderText = "測定特記"
    Me.grdKihonCol10.Name = "grdKihonCol10"
    Me.grdKihonCol10.Width = 125
    '
    'GridSyousai
    '
    Me.GridSyousai.AllowUserToDeleteRows = False
    Me.GridSyousai.ColumnHeadersHeight = 28
    Me.GridSyousai.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.grdSyosaiCol1, Me.grdSyosaiCol2, Me.grdSyosaiCol3, Me.grdSyosaiCol4, Me.grdSyosaiCol5, Me.grdSyosaiCol6, Me.grdSyosaiCol7, Me.grdSyosaiCol8, Me.grdSyosaiCol9, Me.grdSyosaiCol10, Me.grdSyosaiCol11, Me.grdSyosaiCol12, Me.grdSyosaiCol13, Me.grdSyosaiCol14, Me.grdSyosaiCol15, Me.grdSyosaiCol16})
    DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
    DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
    DataGridViewCellStyle1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
    DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Window
    DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlText
    DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
    Me.GridSyousai.DefaultCellStyle = DataGridViewCellStyle1
    Me.GridSyousai.Location = New System.Drawing.Point(572, 360)
    Me.GridSyousai.Name = "GridSyousai"
    Me.GridSyousai.RowHeadersVisible = False
    DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.White
    DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Black
    Me.GridSyousai.RowsDefaultCellStyle = DataGridViewCellStyle2
    Me.GridSyousai.RowTemplate.Height = 21
    Me.GridSyousai.Size = New System.Drawing.Size(664, 270)
    Me.GridSyousai.TabIndex = 13
    '
    'grdSyosaiCol1
    '
    DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
    DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
    Me.grdSyosaiCol1.DefaultCellStyle = DataGridViewCellStyle3
    Me.grdSyosaiCol1.HeaderText = "No"
    Me.grdSyosaiCol1.Name = "grdSyosaiCol1"
    Me.grdSyosaiCol1.Width = 30
    '
    'grdSyosaiCol2
    '
    DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
    DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
    Me.grdSyosaiCol2.DefaultCellStyle = DataGridViewCellStyle4
    Me.grdSyosaiCol2.HeaderText = "測定データNo"
    Me.grdSyosaiCol2.Name = "grdSyosaiCol2"
    Me.grdSyosaiCol2.Width = 50
    '
    'grdSyosaiCol3
    '
    DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
    DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
    Me.grdSyosaiCol3.DefaultCellStyle = DataGridViewCellStyle5
    Me.grdSyosaiCol3.HeaderText = "ST"
    Me.grdSyosaiCol3.Name = "grdSyosaiCol3"
    Me.grdSyosaiCol3.Width = 40
    '
    'grdSyosaiCol4
    '
    DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
    DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
    Me.grdSyosaiCol4.DefaultCellStyle = DataGridViewCellStyle6
    Me.grdSyosaiCol4.HeaderText = "FF"
    Me.grdSyosaiCol4.Name = "grdSyosaiCol4"
    Me.grdSyosaiCol4.Width = 45
    '
    'grdSyosaiCol5
    '
    DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
    DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
    Me.grdSyosaiCol5.DefaultCellStyle = DataGridViewCellStyle7
    Me.grdSyosaiCol5.HeaderText = "Isc"
    Me.grdSyosaiCol5.Name = "grdSyosaiCol5"
    Me.grdSyosaiCol5.Width = 45
    '
    'grdSyosaiCol6
    '
    DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
    DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
    Me.grdSyosaiCol6.DefaultCellStyle = DataGridViewCellStyle8
    Me.grdSyosaiCol6.HeaderText = "Voc"
    Me.grdSyosaiCol6.Name = "grdSyosaiCol6"
    Me.grdSyosaiCol6.Width = 50
    '
    'grdSyosaiCol7
    '
    DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
    DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
    Me.grdSyosaiCol7.DefaultCellStyle = DataGridViewCellStyle9
    Me.grdSyosaiCol7.HeaderText = "Pm"
    Me.grdSyosaiCol7.Name = "grdSyosaiCol7"
    Me.grdSyosaiCol7.Width = 55
    '
    'grdSyosaiCol8
    '
    DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
    DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
    Me.grdSyosaiCol8.DefaultCellStyle = DataGridViewCellStyle10
    Me.grdSyosaiCol8.HeaderText = "Ipm"
    Me.grdSyosaiCol8.Name = "grdSyosaiCol8"
    Me.grdSyosaiCol8.Width = 45
    '
    'grdSyosaiCol9
    '
    DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
    DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
    Me.grdSyosaiCol9.DefaultCellStyle = DataGridViewCellStyle11
    Me.grdSyosaiCol9.HeaderText = "Vpm"
    Me.grdSyosaiCol9.Name = "grdSyosaiCol9"
    Me.grdSyosaiCol9.Width = 50
    '
    'grdSyosaiCol10
    '
    DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
    DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
    Me.grdSyosaiCol10.DefaultCellStyle = DataGridViewCellStyle12
    Me.grdSyosaiCol10.HeaderText = "Rs"
    Me.grdSyosaiCol10.Name = "grdSyosaiCol10"
    Me.grdSyosaiCol10.Width = 50
    '
    'grdSyosaiCol11
    '
    DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
    Me.grdSyosaiCol11.DefaultCellStyle = DataGridViewCellStyle13
    Me.grdSyosaiCol11.HeaderText = "日射量(前)"
    Me.grdSyosaiCol11.Name = "grdSyosaiCol11"
    Me.grdSyosaiCol11.ReadOnly = True
    Me.grdSyosaiCol11.Width = 50
    '
    'grdSyosaiCol12
    '
    Me.grdSyosaiCol12.HeaderText = "比較データ識別子"
    Me.grdSyosaiCol12.Name = "grdSyosaiCol12"
    Me.grdSyosaiCol12.ReadOnly = True
    Me.grdSyosaiCol12.Visible = False
    Me.grdSyosaiCol12.Width = 300
    '
    'grdSyosaiCol13
    '
    Me.grdSyosaiCol13.HeaderText = "基準特性算出不可フラグ"
    Me.grdSyosaiCol13.Name = "grdSyosaiCol13"
    Me.grdSyosaiCol13.ReadOnly = True
    Me.grdSyosaiCol13.Visible = False
    Me.grdSyosaiCol13.Width = 400
    '
    'grdSyosaiCol14
    '
    DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
    Me.grdSyosaiCol14.DefaultCellStyle = DataGridViewCellStyle14
    Me.grdSyosaiCol14.HeaderText = "日射量(後)"
    Me.grdSyosaiCol14.Name = "grdSyosaiCol14"
    Me.grdSyosaiCol14.ReadOnly = True
    Me.grdSyosaiCol14.Width = 50
    '
    'grdSyosaiCol15
    '
    DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
    Me.grdSyosaiCol15.DefaultCellStyle = DataGridViewCellStyle15
    Me.grdSyosaiCol15.HeaderText = "日射変動率"
    Me.grdSyosaiCol15.Name = "grdSyosaiCol15"
    Me.grdSyosaiCol15.ReadOnly = True
    Me.grdSyosaiCol15.Width = 55
    '
    'grdSyosaiCol16
    '
    DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
    Me.grdSyosaiCol16.DefaultCellStyle = DataGridViewCellStyle16
    Me.grdSyosaiCol16.HeaderText = "温度"
    Me.grdSyosaiCol16.Name = "grdSyosaiCol16"
    Me.grdSyosaiCol16.ReadOnly = True
    Me.grdSyosaiCol16.Width = 45
    '
    'lblSyousai
    '
    Me.lblSyousai.AutoSize = True
    Me.lblSyousai.Location = New System.Drawing.Point(572, 342)
    Me.lblSyousai.Name = "lblSyousai"
    Me.lblSyousai.Size = New System.Drawing.Size(62, 12)
    Me.lblSyousai.TabIndex = 0
    Me.lblSyousai.Text = "詳細データ"
    '
    'btnClose
    '
    Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnClose.Location = New System.Drawing.Point(1136, 5)
    Me.btnClose.Name = "btnClose"
    Me.btnClose.Size = New System.Drawing.Size(100, 25)
    Me.btnClose.TabIndex = 81
    Me.btnClose.Text = "閉じる"
    Me.btnClose.UseVisualStyleBackColor = True
    '
    'lblKihonData
    '
    Me.lblKihonData.AutoSize = True
    Me.lblKihonData.Location = New System.Drawing.Point(572, 44)
    Me.lblKihonData.Name = "lblKihonData"
    Me.lblKihonData.Size = New System.Drawing.Size(62, 12)
    Me.lblKihonData.TabIndex = 0
    Me.lblKihonData.Text = "測定データ"
    '
    'lblMsg
    '
    Me.lblMsg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblMsg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lblMsg.Location = New System.Drawing.Point(0, 644)
    Me.lblMsg.Name = "lblMsg"
    Me.lblMsg.Size = New System.Drawing.Size(1240, 17)
    Me.lblMsg.TabIndex = 0
    Me.lblMsg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'btnPrint
    '
    Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnPrint.Location = New System.Drawing.Point(924, 32)
    Me.btnPrint.Name = "btnPrint"
    Me.btnPrint.Size = New System.Drawing.Size(100, 25)
    Me.btnPrint.TabIndex = 80
    Me.btnPrint.Text = "Excel出力"
    Me.btnPrint.UseVisualStyleBackColor = True
    '
    'chkHikaku
    '
    Me.chkHikaku.AutoSize = True
    Me.chkHikaku.Location = New System.Drawing.Point(8, 338)
    Me.chkHikaku.Name = "chkHikaku"
    Me.chkHikaku.Size = New System.Drawing.Size(48, 16)
    Me.chkHikaku.TabIndex = 8
    Me.chkHikaku.Text = "比較"
    Me.chkHikaku.UseVisualStyleBackColor = True
    '
    'chkKokyaku
    '
    Me.chkKokyaku.AutoSize = True
    Me.chkKokyaku.Location = New System.Drawing.Point(84, 338)
    Me.chkKokyaku.Name = "chkKokyaku"
    Me.chkKokyaku.Size = New System.Drawing.Size(127, 16)
    Me.chkKokyaku.TabIndex = 9
    Me.chkKokyaku.Text = "顧客名を有効にする"
    Me.chkKokyaku.UseVisualStyleBackColor = True
    '
    'txtKokyakuName
    '
    Me.txtKokyakuName.Location = New System.Drawing.Point(67, 10)
    Me.txtKokyakuName.Name = "txtKokyakuName"
    Me.txtKokyakuName.Size = New System.Drawing.Size(300, 19)
    Me.txtKokyakuName.TabIndex = 2
    '
    'lblKokyakuName
    '
    Me.lblKokyakuName.AutoSize = True
    Me.lblKokyakuName.Location = New System.Drawing.Point(6, 10)
    Me.lblKokyakuName.Name = "lblKokyakuName"
    Me.lblKokyakuName.Size = New System.Drawing.Size(41, 12)
    Me.lblKokyakuName.TabIndex = 0
    Me.lblKokyakuName.Text = "顧客名"
    '
    'txtKeisokubi
    '
    Me.txtKeisokubi.Location = New System.Drawing.Point(67, 37)
    Me.txtKeisokubi.Name = "txtKeisokubi"
    Me.txtKeisokubi.Size = New System.Drawing.Size(300, 19)
    Me.txtKeisokubi.TabIndex = 4
    '
    'lblKeisokubi
    '
    Me.lblKeisokubi.AutoSize = True
    Me.lblKeisokubi.Location = New System.Drawing.Point(6, 37)
    Me.lblKeisokubi.Name = "lblKeisokubi"
    Me.lblKeisokubi.Size = New System.Drawing.Size(41, 12)
    Me.lblKeisokubi.TabIndex = 0
    Me.lblKeisokubi.Text = "測定日"
    '
    'btnKokyakuShow
    '
    Me.btnKokyakuShow.Location = New System.Drawing.Point(373, 10)
    Me.btnKokyakuShow.Name = "btnKokyakuShow"
    Me.btnKokyakuShow.Size = New System.Drawing.Size(47, 20)
    Me.btnKokyakuShow.TabIndex = 3
    Me.btnKokyakuShow.Text = "参照"
    Me.btnKokyakuShow.UseVisualStyleBackColor = True
    '
    'btnKeisokuShow
    '
    Me.btnKeisokuShow.Location = New System.Drawing.Point(373, 37)
    Me.btnKeisokuShow.Name = "btnKeisokuShow"
    Me.btnKeisokuShow.Size = New System.Drawing.Size(47, 20)
    Me.btnKeisokuShow.TabIndex = 5
    Me.btnKeisokuShow.Text = "参照"
    Me.btnKeisokuShow.UseVisualStyleBackColor = True
    '
    'btnGraphDisp
    '
    Me.btnGraphDisp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnGraphDisp.Location = New System.Drawing.Point(924, 5)
    Me.btnGraphDisp.Name = "btnGraphDisp"
    Me.btnGraphDisp.Size = New System.Drawing.Size(100, 25)
    Me.btnGraphDisp.TabIndex = 12
    Me.btnGraphDisp.Text = "波形描画"
    Me.btnGraphDisp.UseVisualStyleBackColor = True
    '
    'GridHikaku
    '
    Me.GridHikaku.AllowUserToDeleteRows = False
    Me.GridHikaku.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
    Me.GridHikaku.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10, Me.DataGridViewTextBoxColumn11, Me.Column21, Me.grdHikakuCol10})
    Me.GridHikaku.Location = New System.Drawing.Point(8, 360)
    Me.GridHikaku.Name = "GridHikaku"
    Me.GridHikaku.RowHeadersVisible = False
    Me.GridHikaku.RowTemplate.Height = 21
    Me.GridHikaku.Size = New System.Drawing.Size(555, 270)
    Me.GridHikaku.TabIndex = 11
    '
    'DataGridViewTextBoxColumn3
    '
    Me.DataGridViewTextBoxColumn3.HeaderText = "No"
    Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
    Me.DataGridViewTextBoxColumn3.Width = 20
    '
    'DataGridViewTextBoxColumn4
    '
    Me.DataGridViewTextBoxColumn4.HeaderText = "顧客名"
    Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
    Me.DataGridViewTextBoxColumn4.Width = 125
    '
    'DataGridViewTextBoxColumn5
    '
    Me.DataGridViewTextBoxColumn5.HeaderText = "測定日・時刻"
    Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
    Me.DataGridViewTextBoxColumn5.Width = 95
    '
    'DataGridViewTextBoxColumn6
    '
    Me.DataGridViewTextBoxColumn6.HeaderText = "種別"
    Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
    Me.DataGridViewTextBoxColumn6.Width = 170
    '
    'DataGridViewTextBoxColumn7
    '
    Me.DataGridViewTextBoxColumn7.HeaderText = "顧客ｺｰﾄﾞ"
    Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
    Me.DataGridViewTextBoxColumn7.Visible = False
    Me.DataGridViewTextBoxColumn7.Width = 80
    '
    'DataGridViewTextBoxColumn8
    '
    Me.DataGridViewTextBoxColumn8.HeaderText = "測定日"
    Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
    Me.DataGridViewTextBoxColumn8.Visible = False
    '
    'DataGridViewTextBoxColumn9
    '
    Me.DataGridViewTextBoxColumn9.HeaderText = "ファイル名称"
    Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
    Me.DataGridViewTextBoxColumn9.Visible = False
    '
    'DataGridViewTextBoxColumn10
    '
    Me.DataGridViewTextBoxColumn10.HeaderText = "種別ｺｰﾄﾞ"
    Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
    Me.DataGridViewTextBoxColumn10.Visible = False
    '
    'DataGridViewTextBoxColumn11
    '
    Me.DataGridViewTextBoxColumn11.HeaderText = "パネル型式"
    Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
    Me.DataGridViewTextBoxColumn11.Visible = False
    Me.DataGridViewTextBoxColumn11.Width = 150
    '
    'Column21
    '
    Me.Column21.HeaderText = "ﾊﾟﾈﾙﾒｰｶｰｺｰﾄﾞ"
    Me.Column21.Name = "Column21"
    Me.Column21.Visible = False
    '
    'grdHikakuCol10
    '
    Me.grdHikakuCol10.HeaderText = "測定特記"
    Me.grdHikakuCol10.Name = "grdHikakuCol10"
    Me.grdHikakuCol10.Width = 125
    '
    'TabControl1
    '
    Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.TabControl1.Controls.Add(Me.TabPage1)
    Me.TabControl1.Controls.Add(Me.TabPage2)
    Me.TabControl1.Location = New System.Drawing.Point(6, 6)
    Me.TabControl1.Name = "TabControl1"
    Me.TabControl1.SelectedIndex = 0
    Me.TabControl1.Size = New System.Drawing.Size(1251, 687)
    Me.TabControl1.TabIndex = 82
    '
    'TabPage1
    '
    Me.TabPage1.Controls.Add(Me.btnPrint)
    Me.TabPage1.Controls.Add(Me.lblStatus)
    Me.TabPage1.Controls.Add(Me.btnSelInpt)
    Me.TabPage1.Controls.Add(Me.btnSelSave)
    Me.TabPage1.Controls.Add(Me.btnKihonPosUp)
    Me.TabPage1.Controls.Add(Me.btnKihonPosDn)
    Me.TabPage1.Controls.Add(Me.chkCsvOut)
    Me.TabPage1.Controls.Add(Me.lblSaidaiHirituTaniSetei)
    Me.TabPage1.Controls.Add(Me.lblSaidaiHirituSetei)
    Me.TabPage1.Controls.Add(Me.lblSaidaiHirituMidasiSetei)
    Me.TabPage1.Controls.Add(Me.chkKisoTokuseiSetei)
    Me.TabPage1.Controls.Add(Me.chkKihonDataSetei)
    Me.TabPage1.Controls.Add(Me.chkPVTokuseiSetei)
    Me.TabPage1.Controls.Add(Me.chkIVTokuseiSetei)
    Me.TabPage1.Controls.Add(Me.GridSyousai)
    Me.TabPage1.Controls.Add(Me.lblMsg)
    Me.TabPage1.Controls.Add(Me.GridKihonData)
    Me.TabPage1.Controls.Add(Me.GridKihon)
    Me.TabPage1.Controls.Add(Me.GridHikaku)
    Me.TabPage1.Controls.Add(Me.btnKihonDel)
    Me.TabPage1.Controls.Add(Me.btnHikakuAdd)
    Me.TabPage1.Controls.Add(Me.btnKihonAdd)
    Me.TabPage1.Controls.Add(Me.btnClose)
    Me.TabPage1.Controls.Add(Me.lblKokyakuName)
    Me.TabPage1.Controls.Add(Me.lblSyousai)
    Me.TabPage1.Controls.Add(Me.txtKokyakuName)
    Me.TabPage1.Controls.Add(Me.lblKeisokubi)
    Me.TabPage1.Controls.Add(Me.txtKeisokubi)
    Me.TabPage1.Controls.Add(Me.btnKokyakuShow)
    Me.TabPage1.Controls.Add(Me.btnKeisokuShow)
    Me.TabPage1.Controls.Add(Me.lblKihonData)
    Me.TabPage1.Controls.Add(Me.chkHikaku)
    Me.TabPage1.Controls.Add(Me.chkKokyaku)
    Me.TabPage1.Controls.Add(Me.btnGraphDisp)
    Me.TabPage1.Location = New System.Drawing.Point(4, 22)
    Me.TabPage1.Name = "TabPage1"
    Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
    Me.TabPage1.Size = New System.Drawing.Size(1243, 661)
    Me.TabPage1.TabIndex = 0
    Me.TabPage1.Text = "測定データ"
    Me.TabPage1.UseVisualStyleBackColor = True
    '
    'lblStatus
    '
    Me.lblStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.lblStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lblStatus.Location = New System.Drawing.Point(0, 644)
    Me.lblStatus.Name = "lblStatus"
    Me.lblStatus.Size = New System.Drawing.Size(60, 17)
    Me.lblStatus.TabIndex = 103
    Me.lblStatus.Text = "エラー!"
    Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    Me.lblStatus.Visible = False
    '
    'btnSelInpt
    '
    Me.btnSelInpt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnSelInpt.Location = New System.Drawing.Point(1030, 32)
    Me.btnSelInpt.Name = "btnSelInpt"
    Me.btnSelInpt.Size = New System.Drawing.Size(100, 25)
    Me.btnSelInpt.TabIndex = 102
    Me.btnSelInpt.Text = "開く"
    Me.btnSelInpt.UseVisualStyleBackColor = True
    '
    'btnSelSave
    '
    Me.btnSelSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnSelSave.Location = New System.Drawing.Point(1030, 5)
    Me.btnSelSave.Name = "btnSelSave"
    Me.btnSelSave.Size = New System.Drawing.Size(100, 25)
    Me.btnSelSave.TabIndex = 101
    Me.btnSelSave.Text = "保存"
    Me.btnSelSave.UseVisualStyleBackColor = True
    '
    'btnKihonPosUp
    '
    Me.btnKihonPosUp.Location = New System.Drawing.Point(798, 32)
    Me.btnKihonPosUp.Name = "btnKihonPosUp"
    Me.btnKihonPosUp.Size = New System.Drawing.Size(50, 25)
    Me.btnKihonPosUp.TabIndex = 100
    Me.btnKihonPosUp.Text = "▲移動"
    Me.btnKihonPosUp.UseVisualStyleBackColor = True
    '
    'btnKihonPosDn
    '
    Me.btnKihonPosDn.Location = New System.Drawing.Point(742, 32)
    Me.btnKihonPosDn.Name = "btnKihonPosDn"
    Me.btnKihonPosDn.Size = New System.Drawing.Size(50, 25)
    Me.btnKihonPosDn.TabIndex = 99
    Me.btnKihonPosDn.Text = "▼移動"
    Me.btnKihonPosDn.UseVisualStyleBackColor = True
    '
    'chkCsvOut
    '
    Me.chkCsvOut.AutoSize = True
    Me.chkCsvOut.Location = New System.Drawing.Point(498, 9)
    Me.chkCsvOut.Name = "chkCsvOut"
    Me.chkCsvOut.Size = New System.Drawing.Size(47, 16)
    Me.chkCsvOut.TabIndex = 98
    Me.chkCsvOut.Text = "CSV"
    Me.chkCsvOut.UseVisualStyleBackColor = True
    '
    'lblSaidaiHirituTaniSetei
    '
    Me.lblSaidaiHirituTaniSetei.AutoSize = True
    Me.lblSaidaiHirituTaniSetei.Location = New System.Drawing.Point(916, 37)
    Me.lblSaidaiHirituTaniSetei.Name = "lblSaidaiHirituTaniSetei"
    Me.lblSaidaiHirituTaniSetei.Size = New System.Drawing.Size(17, 12)
    Me.lblSaidaiHirituTaniSetei.TabIndex = 97
    Me.lblSaidaiHirituTaniSetei.Text = "％"
    '
    'lblSaidaiHirituSetei
    '
    Me.lblSaidaiHirituSetei.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lblSaidaiHirituSetei.Location = New System.Drawing.Point(881, 36)
    Me.lblSaidaiHirituSetei.Name = "lblSaidaiHirituSetei"
    Me.lblSaidaiHirituSetei.Size = New System.Drawing.Size(29, 17)
    Me.lblSaidaiHirituSetei.TabIndex = 96
    Me.lblSaidaiHirituSetei.Text = "0.83"
    '
    'lblSaidaiHirituMidasiSetei
    '
    Me.lblSaidaiHirituMidasiSetei.AutoSize = True
    Me.lblSaidaiHirituMidasiSetei.Location = New System.Drawing.Point(844, 38)
    Me.lblSaidaiHirituMidasiSetei.Name = "lblSaidaiHirituMidasiSetei"
    Me.lblSaidaiHirituMidasiSetei.Size = New System.Drawing.Size(89, 12)
    Me.lblSaidaiHirituMidasiSetei.TabIndex = 95
    Me.lblSaidaiHirituMidasiSetei.Text = "最大電力量比率"
    '
    'chkKisoTokuseiSetei
    '
    Me.chkKisoTokuseiSetei.AutoSize = True
    Me.chkKisoTokuseiSetei.Location = New System.Drawing.Point(805, 10)
    Me.chkKisoTokuseiSetei.Name = "chkKisoTokuseiSetei"
    Me.chkKisoTokuseiSetei.Size = New System.Drawing.Size(102, 16)
    Me.chkKisoTokuseiSetei.TabIndex = 94
    Me.chkKisoTokuseiSetei.Text = "基準特性(STC)"
    Me.chkKisoTokuseiSetei.UseVisualStyleBackColor = True
    '
    'chkKihonDataSetei
    '
    Me.chkKihonDataSetei.AutoSize = True
    Me.chkKihonDataSetei.Location = New System.Drawing.Point(718, 10)
    Me.chkKihonDataSetei.Name = "chkKihonDataSetei"
    Me.chkKihonDataSetei.Size = New System.Drawing.Size(81, 16)
    Me.chkKihonDataSetei.TabIndex = 93
    Me.chkKihonDataSetei.Text = "測定データ"
    Me.chkKihonDataSetei.UseVisualStyleBackColor = True
    '
    'chkPVTokuseiSetei
    '
    Me.chkPVTokuseiSetei.AutoSize = True
    Me.chkPVTokuseiSetei.Location = New System.Drawing.Point(643, 10)
    Me.chkPVTokuseiSetei.Name = "chkPVTokuseiSetei"
    Me.chkPVTokuseiSetei.Size = New System.Drawing.Size(69, 16)
    Me.chkPVTokuseiSetei.TabIndex = 92
    Me.chkPVTokuseiSetei.Text = "P-V特性"
    Me.chkPVTokuseiSetei.UseVisualStyleBackColor = True
    '
    'chkIVTokuseiSetei
    '
    Me.chkIVTokuseiSetei.AutoSize = True
    Me.chkIVTokuseiSetei.Location = New System.Drawing.Point(572, 10)
    Me.chkIVTokuseiSetei.Name = "chkIVTokuseiSetei"
    Me.chkIVTokuseiSetei.Size = New System.Drawing.Size(65, 16)
    Me.chkIVTokuseiSetei.TabIndex = 91
    Me.chkIVTokuseiSetei.Text = "I-V特性"
    Me.chkIVTokuseiSetei.UseVisualStyleBackColor = True
    '
    'GridKihonData
    '
    Me.GridKihonData.AllowUserToDeleteRows = False
    Me.GridKihonData.ColumnHeadersHeight = 44
    Me.GridKihonData.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.grdKihonDataCol1, Me.grdKihonDataCol2, Me.grdKihonDataCol3, Me.grdKihonDataCol4, Me.grdKihonDataCol5, Me.grdKihonDataCol6, Me.grdKihonDataCol7, Me.grdKihonDataCol8, Me.grdKihonDataCol9, Me.grdKihonDataCol10, Me.grdKihonDataCol11, Me.grdKihonDataCol12, Me.grdKihonDataCol13, Me.grdKihonDataCol14, Me.grdKihonDataCol15, Me.grdKihonDataCol16, Me.grdKihonDataCol17, Me.grdKihonDataCol18, Me.grdKihonDataCol19, Me.grdKihonDataCol20, Me.grdKihonDataCol21, Me.grdKihonDataCol22})
    Me.GridKihonData.Location = New System.Drawing.Point(572, 59)
    Me.GridKihonData.Name = "GridKihonData"
    Me.GridKihonData.RowHeadersVisible = False
    Me.GridKihonData.RowTemplate.Height = 21
    Me.GridKihonData.Size = New System.Drawing.Size(664, 270)
    Me.GridKihonData.TabIndex = 82
    '
    'grdKihonDataCol1
    '
    Me.grdKihonDataCol1.HeaderText = "No"
    Me.grdKihonDataCol1.Name = "grdKihonDataCol1"
    Me.grdKihonDataCol1.Width = 20
    '
    'grdKihonDataCol2
    '
    Me.grdKihonDataCol2.HeaderText = "詳細データ"
    Me.grdKihonDataCol2.Name = "grdKihonDataCol2"
    Me.grdKihonDataCol2.Width = 170
    '
    'grdKihonDataCol3
    '
    Me.grdKihonDataCol3.FlatStyle = System.Windows.Forms.FlatStyle.Standard
    Me.grdKihonDataCol3.HeaderText = "ST1"
    Me.grdKihonDataCol3.Name = "grdKihonDataCol3"
    Me.grdKihonDataCol3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
    Me.grdKihonDataCol3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
    Me.grdKihonDataCol3.Width = 30
    '
    'grdKihonDataCol4
    '
    Me.grdKihonDataCol4.FlatStyle = System.Windows.Forms.FlatStyle.Standard
    Me.grdKihonDataCol4.HeaderText = "ST2"
    Me.grdKihonDataCol4.Name = "grdKihonDataCol4"
    Me.grdKihonDataCol4.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
    Me.grdKihonDataCol4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
    Me.grdKihonDataCol4.Width = 30
    '
    'grdKihonDataCol5
    '
    Me.grdKihonDataCol5.FlatStyle = System.Windows.Forms.FlatStyle.Standard
    Me.grdKihonDataCol5.HeaderText = "ST3"
    Me.grdKihonDataCol5.Name = "grdKihonDataCol5"
    Me.grdKihonDataCol5.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
    Me.grdKihonDataCol5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
    Me.grdKihonDataCol5.Width = 30
    '
    'grdKihonDataCol6
    '
    Me.grdKihonDataCol6.FlatStyle = System.Windows.Forms.FlatStyle.Standard
    Me.grdKihonDataCol6.HeaderText = "ST4"
    Me.grdKihonDataCol6.Name = "grdKihonDataCol6"
    Me.grdKihonDataCol6.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
    Me.grdKihonDataCol6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
    Me.grdKihonDataCol6.Width = 30
    '
    'grdKihonDataCol7
    '
    Me.grdKihonDataCol7.HeaderText = "測定開始"
    Me.grdKihonDataCol7.Name = "grdKihonDataCol7"
    Me.grdKihonDataCol7.Width = 105
    '
    'grdKihonDataCol8
    '
    Me.grdKihonDataCol8.HeaderText = "天気"
    Me.grdKihonDataCol8.Name = "grdKihonDataCol8"
    Me.grdKihonDataCol8.Width = 60
    '
    'grdKihonDataCol9
    '
    Me.grdKihonDataCol9.HeaderText = "ﾊﾟﾈﾙ ﾒｰｶ"
    Me.grdKihonDataCol9.Name = "grdKihonDataCol9"
    Me.grdKihonDataCol9.Width = 80
    '
    'grdKihonDataCol10
    '
    Me.grdKihonDataCol10.HeaderText = "ﾊﾟﾈﾙ形式"
    Me.grdKihonDataCol10.Name = "grdKihonDataCol10"
    Me.grdKihonDataCol10.Width = 40
    '
    'grdKihonDataCol11
    '
    Me.grdKihonDataCol11.HeaderText = "直列数"
    Me.grdKihonDataCol11.Name = "grdKihonDataCol11"
    Me.grdKihonDataCol11.Width = 24
    '
    'grdKihonDataCol12
    '
    Me.grdKihonDataCol12.HeaderText = "並列数"
    Me.grdKihonDataCol12.Name = "grdKihonDataCol12"
    Me.grdKihonDataCol12.Width = 24
    '
    'grdKihonDataCol13
    '
    Me.grdKihonDataCol13.HeaderText = "種別コード"
    Me.grdKihonDataCol13.Name = "grdKihonDataCol13"
    Me.grdKihonDataCol13.Visible = False
    '
    'grdKihonDataCol14
    '
    Me.grdKihonDataCol14.HeaderText = "ファイル名"
    Me.grdKihonDataCol14.Name = "grdKihonDataCol14"
    Me.grdKihonDataCol14.ReadOnly = True
    Me.grdKihonDataCol14.Visible = False
    '
    'grdKihonDataCol15
    '
    Me.grdKihonDataCol15.HeaderText = "測定日"
    Me.grdKihonDataCol15.Name = "grdKihonDataCol15"
    Me.grdKihonDataCol15.ReadOnly = True
    Me.grdKihonDataCol15.Visible = False
    '
    'grdKihonDataCol16
    '
    Me.grdKihonDataCol16.HeaderText = "顧客名"
    Me.grdKihonDataCol16.Name = "grdKihonDataCol16"
    Me.grdKihonDataCol16.ReadOnly = True
    Me.grdKihonDataCol16.Visible = False
    '
    'grdKihonDataCol17
    '
    Me.grdKihonDataCol17.HeaderText = "顧客コード"
    Me.grdKihonDataCol17.Name = "grdKihonDataCol17"
    Me.grdKihonDataCol17.ReadOnly = True
    Me.grdKihonDataCol17.Visible = False
    '
    'grdKihonDataCol18
    '
    Me.grdKihonDataCol18.HeaderText = "測定日・時刻"
    Me.grdKihonDataCol18.Name = "grdKihonDataCol18"
    Me.grdKihonDataCol18.ReadOnly = True
    Me.grdKihonDataCol18.Visible = False
    '
    'grdKihonDataCol19
    '
    Me.grdKihonDataCol19.HeaderText = "測定特記"
    Me.grdKihonDataCol19.Name = "grdKihonDataCol19"
    Me.grdKihonDataCol19.ReadOnly = True
    Me.grdKihonDataCol19.Visible = False
    '
    'grdKihonDataCol20
    '
    Me.grdKihonDataCol20.HeaderText = "比較データ識別子"
    Me.grdKihonDataCol20.Name = "grdKihonDataCol20"
    Me.grdKihonDataCol20.Visible = False
    '
    'grdKihonDataCol21
    '
    DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
    Me.grdKihonDataCol21.DefaultCellStyle = DataGridViewCellStyle17
    Me.grdKihonDataCol21.HeaderText = "最大電力量比率"
    Me.grdKihonDataCol21.Name = "grdKihonDataCol21"
    Me.grdKihonDataCol21.Visible = False
    '
    'grdKihonDataCol22
    '
    Me.grdKihonDataCol22.HeaderText = "1000V/500V識別子"
    Me.grdKihonDataCol22.Name = "grdKihonDataCol22"
    Me.grdKihonDataCol22.Visible = False
    '
    'btnKihonDel
    '
    Me.btnKihonDel.Location = New System.Drawing.Point(646, 32)
    Me.btnKihonDel.Name = "btnKihonDel"
    Me.btnKihonDel.Size = New System.Drawing.Size(90, 25)
    Me.btnKihonDel.TabIndex = 90
    Me.btnKihonDel.Text = "≪データ削除"
    Me.btnKihonDel.UseVisualStyleBackColor = True
    '
    'btnHikakuAdd
    '
    Me.btnHikakuAdd.Location = New System.Drawing.Point(473, 333)
    Me.btnHikakuAdd.Name = "btnHikakuAdd"
    Me.btnHikakuAdd.Size = New System.Drawing.Size(90, 25)
    Me.btnHikakuAdd.TabIndex = 89
    Me.btnHikakuAdd.Text = "データ追加≫"
    Me.btnHikakuAdd.UseVisualStyleBackColor = True
    '
    'btnKihonAdd
    '
    Me.btnKihonAdd.Location = New System.Drawing.Point(473, 32)
    Me.btnKihonAdd.Name = "btnKihonAdd"
    Me.btnKihonAdd.Size = New System.Drawing.Size(90, 25)
    Me.btnKihonAdd.TabIndex = 88
    Me.btnKihonAdd.Text = "データ追加≫"
    Me.btnKihonAdd.UseVisualStyleBackColor = True
    '
    'TabPage2
    '
    Me.TabPage2.AutoScroll = True
    Me.TabPage2.Controls.Add(Me.pictLegend)
    Me.TabPage2.Controls.Add(Me.lblStatusChart)
    Me.TabPage2.Controls.Add(Me.chkHokan)
    Me.TabPage2.Controls.Add(Me.lblMsgChart)
    Me.TabPage2.Controls.Add(Me.btnGraphDraw)
    Me.TabPage2.Controls.Add(Me.btnCloseGrh)
    Me.TabPage2.Controls.Add(Me.btnPrintGrh)
    Me.TabPage2.Controls.Add(Me.lblSaidaiHirituTani)
    Me.TabPage2.Controls.Add(Me.lblSaidaiHiritu)
    Me.TabPage2.Controls.Add(Me.lblSaidaiHirituMidasi)
    Me.TabPage2.Controls.Add(Me.chkKihonData)
    Me.TabPage2.Controls.Add(Me.chkKisoTokusei)
    Me.TabPage2.Controls.Add(Me.chkIVTokusei)
    Me.TabPage2.Controls.Add(Me.chkPVTokusei)
    Me.TabPage2.Controls.Add(Me.lblLegendTxt)
    Me.TabPage2.Controls.Add(Me.chaStDetail)
    Me.TabPage2.Location = New System.Drawing.Point(4, 22)
    Me.TabPage2.Name = "TabPage2"
    Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
    Me.TabPage2.Size = New System.Drawing.Size(1243, 661)
    Me.TabPage2.TabIndex = 1
    Me.TabPage2.Text = "波形画面"
    Me.TabPage2.UseVisualStyleBackColor = True
    '
    'pictLegend
    '
    Me.pictLegend.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.pictLegend.Image = My.Resources.Resources.Legend1
    Me.pictLegend.Location = New System.Drawing.Point(1120, 82)
    Me.pictLegend.Name = "pictLegend"
    Me.pictLegend.Size = New System.Drawing.Size(75, 316)
    Me.pictLegend.TabIndex = 32
    Me.pictLegend.TabStop = False
    '
    'lblStatusChart
    '
    Me.lblStatusChart.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.lblStatusChart.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lblStatusChart.Location = New System.Drawing.Point(0, 644)
    Me.lblStatusChart.Name = "lblStatusChart"
    Me.lblStatusChart.Size = New System.Drawing.Size(60, 17)
    Me.lblStatusChart.TabIndex = 31
    Me.lblStatusChart.Text = "!エラー"
    Me.lblStatusChart.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    Me.lblStatusChart.Visible = False
    '
    'chkHokan
    '
    Me.chkHokan.AutoSize = True
    Me.chkHokan.Location = New System.Drawing.Point(18, 32)
    Me.chkHokan.Name = "chkHokan"
    Me.chkHokan.Size = New System.Drawing.Size(48, 16)
    Me.chkHokan.TabIndex = 30
    Me.chkHokan.Text = "補間"
    Me.chkHokan.UseVisualStyleBackColor = True
    '
    'lblMsgChart
    '
    Me.lblMsgChart.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblMsgChart.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lblMsgChart.Location = New System.Drawing.Point(0, 644)
    Me.lblMsgChart.Name = "lblMsgChart"
    Me.lblMsgChart.Size = New System.Drawing.Size(1240, 17)
    Me.lblMsgChart.TabIndex = 29
    '
    'btnGraphDraw
    '
    Me.btnGraphDraw.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnGraphDraw.Location = New System.Drawing.Point(924, 5)
    Me.btnGraphDraw.Name = "btnGraphDraw"
    Me.btnGraphDraw.Size = New System.Drawing.Size(100, 25)
    Me.btnGraphDraw.TabIndex = 27
    Me.btnGraphDraw.Text = "波形描画"
    Me.btnGraphDraw.UseVisualStyleBackColor = True
    '
    'btnCloseGrh
    '
    Me.btnCloseGrh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnCloseGrh.Location = New System.Drawing.Point(1136, 5)
    Me.btnCloseGrh.Name = "btnCloseGrh"
    Me.btnCloseGrh.Size = New System.Drawing.Size(100, 25)
    Me.btnCloseGrh.TabIndex = 26
    Me.btnCloseGrh.Text = "閉じる"
    Me.btnCloseGrh.UseVisualStyleBackColor = True
    Me.btnCloseGrh.Visible = False
    '
    'btnPrintGrh
    '
    Me.btnPrintGrh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnPrintGrh.Location = New System.Drawing.Point(1030, 5)
    Me.btnPrintGrh.Name = "btnPrintGrh"
    Me.btnPrintGrh.Size = New System.Drawing.Size(100, 25)
    Me.btnPrintGrh.TabIndex = 25
    Me.btnPrintGrh.Text = "Excel出力"
    Me.btnPrintGrh.UseVisualStyleBackColor = True
    '
    'lblSaidaiHirituTani
    '
    Me.lblSaidaiHirituTani.AutoSize = True
    Me.lblSaidaiHirituTani.Location = New System.Drawing.Point(153, 52)
    Me.lblSaidaiHirituTani.Name = "lblSaidaiHirituTani"
    Me.lblSaidaiHirituTani.Size = New System.Drawing.Size(17, 12)
    Me.lblSaidaiHirituTani.TabIndex = 0
    Me.lblSaidaiHirituTani.Text = "％"
    Me.lblSaidaiHirituTani.Visible = False
    '
    'lblSaidaiHiritu
    '
    Me.lblSaidaiHiritu.BackColor = System.Drawing.SystemColors.ControlLightLight
    Me.lblSaidaiHiritu.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.lblSaidaiHiritu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.lblSaidaiHiritu.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblSaidaiHiritu.Location = New System.Drawing.Point(111, 52)
    Me.lblSaidaiHiritu.Name = "lblSaidaiHiritu"
    Me.lblSaidaiHiritu.Size = New System.Drawing.Size(29, 17)
    Me.lblSaidaiHiritu.TabIndex = 24
    Me.lblSaidaiHiritu.Text = "0.83"
    Me.lblSaidaiHiritu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.lblSaidaiHiritu.Visible = False
    '
    'lblSaidaiHirituMidasi
    '
    Me.lblSaidaiHirituMidasi.AutoSize = True
    Me.lblSaidaiHirituMidasi.Location = New System.Drawing.Point(16, 54)
    Me.lblSaidaiHirituMidasi.Name = "lblSaidaiHirituMidasi"
    Me.lblSaidaiHirituMidasi.Size = New System.Drawing.Size(89, 12)
    Me.lblSaidaiHirituMidasi.TabIndex = 0
    Me.lblSaidaiHirituMidasi.Text = "最大電力量比率"
    Me.lblSaidaiHirituMidasi.Visible = False
    '
    'chkKihonData
    '
    Me.chkKihonData.AutoSize = True
    Me.chkKihonData.Location = New System.Drawing.Point(718, 10)
    Me.chkKihonData.Name = "chkKihonData"
    Me.chkKihonData.Size = New System.Drawing.Size(81, 16)
    Me.chkKihonData.TabIndex = 22
    Me.chkKihonData.Text = "測定データ"
    Me.chkKihonData.UseVisualStyleBackColor = True
    '
    'chkKisoTokusei
    '
    Me.chkKisoTokusei.AutoSize = True
    Me.chkKisoTokusei.Location = New System.Drawing.Point(805, 10)
    Me.chkKisoTokusei.Name = "chkKisoTokusei"
    Me.chkKisoTokusei.Size = New System.Drawing.Size(102, 16)
    Me.chkKisoTokusei.TabIndex = 23
    Me.chkKisoTokusei.Text = "基準特性(STC)"
    Me.chkKisoTokusei.UseVisualStyleBackColor = True
    '
    'chkIVTokusei
    '
    Me.chkIVTokusei.AutoSize = True
    Me.chkIVTokusei.Location = New System.Drawing.Point(572, 10)
    Me.chkIVTokusei.Name = "chkIVTokusei"
    Me.chkIVTokusei.Size = New System.Drawing.Size(65, 16)
    Me.chkIVTokusei.TabIndex = 20
    Me.chkIVTokusei.Text = "I-V特性"
    Me.chkIVTokusei.UseVisualStyleBackColor = True
    '
    'chkPVTokusei
    '
    Me.chkPVTokusei.AutoSize = True
    Me.chkPVTokusei.Location = New System.Drawing.Point(643, 10)
    Me.chkPVTokusei.Name = "chkPVTokusei"
    Me.chkPVTokusei.Size = New System.Drawing.Size(69, 16)
    Me.chkPVTokusei.TabIndex = 21
    Me.chkPVTokusei.Text = "P-V特性"
    Me.chkPVTokusei.UseVisualStyleBackColor = True
    '
    'lblLegendTxt
    '
    Me.lblLegendTxt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblLegendTxt.Location = New System.Drawing.Point(1075, 54)
    Me.lblLegendTxt.Name = "lblLegendTxt"
    Me.lblLegendTxt.Size = New System.Drawing.Size(165, 25)
    Me.lblLegendTxt.TabIndex = 28
    Me.lblLegendTxt.Text = "【I-V特性】"
    Me.lblLegendTxt.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    '
    'chaStDetail
    '
    Me.chaStDetail.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.chaStDetail.BackColor = System.Drawing.Color.Transparent
    ChartArea1.AxisX.InterlacedColor = System.Drawing.Color.White
    ChartArea1.AxisX.MajorGrid.LineColor = System.Drawing.Color.DarkGray
    ChartArea1.AxisX.MajorGrid.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
    ChartArea1.AxisX.Title = "電圧(V)"
    ChartArea1.AxisX.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    ChartArea1.AxisY.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[True]
    ChartArea1.AxisY.MajorGrid.LineColor = System.Drawing.Color.DarkGray
    ChartArea1.AxisY.MajorGrid.LineDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
    ChartArea1.AxisY.Title = "電流(A)"
    ChartArea1.AxisY.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    ChartArea1.AxisY2.Enabled = System.Windows.Forms.DataVisualization.Charting.AxisEnabled.[True]
    ChartArea1.AxisY2.MajorGrid.LineColor = System.Drawing.Color.DarkGray
    ChartArea1.AxisY2.TextOrientation = System.Windows.Forms.DataVisualization.Charting.TextOrientation.Rotated270
    ChartArea1.AxisY2.Title = "電力(W)"
    ChartArea1.AxisY2.TitleFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    ChartArea1.BackColor = System.Drawing.Color.Black
    ChartArea1.BorderColor = System.Drawing.Color.Transparent
    ChartArea1.Name = "ChartArea1"
    ChartArea1.Position.Auto = False
    ChartArea1.Position.Height = 94.0!
    ChartArea1.Position.Width = 84.91947!
    ChartArea1.Position.X = 3.0!
    ChartArea1.Position.Y = 3.0!
    Me.chaStDetail.ChartAreas.Add(ChartArea1)
    Legend1.BackColor = System.Drawing.Color.Black
    Legend1.Enabled = False
    Legend1.ForeColor = System.Drawing.Color.White
    Legend1.Name = "Legend_IVtok"
    Legend1.TitleForeColor = System.Drawing.Color.White
    Me.chaStDetail.Legends.Add(Legend1)
    Me.chaStDetail.Location = New System.Drawing.Point(18, 54)
    Me.chaStDetail.Name = "chaStDetail"
    Series37.ChartArea = "ChartArea1"
    Series37.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
    Series37.Color = System.Drawing.Color.Yellow
    Series37.Legend = "Legend_IVtok"
    Series37.Name = "St1"
    Series38.ChartArea = "ChartArea1"
    Series38.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
    Series38.Color = System.Drawing.Color.White
    Series38.Legend = "Legend_IVtok"
    Series38.Name = "St2"
    Series39.ChartArea = "ChartArea1"
    Series39.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
    Series39.Color = System.Drawing.Color.Red
    Series39.Legend = "Legend_IVtok"
    Series39.Name = "St3"
    Series40.ChartArea = "ChartArea1"
    Series40.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
    Series40.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
    Series40.Legend = "Legend_IVtok"
    Series40.Name = "St4"
    Series41.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
    Series41.BorderWidth = 2
    Series41.ChartArea = "ChartArea1"
    Series41.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
    Series41.Color = System.Drawing.Color.Yellow
    Series41.Legend = "Legend_IVtok"
    Series41.Name = "St5"
    Series42.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
    Series42.BorderWidth = 2
    Series42.ChartArea = "ChartArea1"
    Series42.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
    Series42.Color = System.Drawing.Color.White
    Series42.Legend = "Legend_IVtok"
    Series42.Name = "St6"
    Series43.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
    Series43.BorderWidth = 2
    Series43.ChartArea = "ChartArea1"
    Series43.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
    Series43.Color = System.Drawing.Color.Red
    Series43.Legend = "Legend_IVtok"
    Series43.Name = "St7"
    Series44.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
    Series44.BorderWidth = 2
    Series44.ChartArea = "ChartArea1"
    Series44.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
    Series44.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
    Series44.Legend = "Legend_IVtok"
    Series44.Name = "St8"
    Series45.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.DashDot
    Series45.ChartArea = "ChartArea1"
    Series45.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
    Series45.Color = System.Drawing.Color.Yellow
    Series45.Legend = "Legend_IVtok"
    Series45.Name = "St9"
    Series46.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.DashDot
    Series46.ChartArea = "ChartArea1"
    Series46.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
    Series46.Color = System.Drawing.Color.White
    Series46.Legend = "Legend_IVtok"
    Series46.Name = "St10"
    Series47.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.DashDot
    Series47.ChartArea = "ChartArea1"
    Series47.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
    Series47.Color = System.Drawing.Color.Red
    Series47.Legend = "Legend_IVtok"
    Series47.Name = "St11"
    Series48.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.DashDot
    Series48.ChartArea = "ChartArea1"
    Series48.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
    Series48.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
    Series48.Legend = "Legend_IVtok"
    Series48.Name = "St12"
    Series49.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
    Series49.BorderWidth = 2
    Series49.ChartArea = "ChartArea1"
    Series49.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
    Series49.Color = System.Drawing.Color.Yellow
    Series49.Legend = "Legend_IVtok"
    Series49.Name = "St13"
    Series50.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
    Series50.BorderWidth = 2
    Series50.ChartArea = "ChartArea1"
    Series50.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
    Series50.Color = System.Drawing.Color.White
    Series50.Legend = "Legend_IVtok"
    Series50.Name = "St14"
    Series51.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
    Series51.BorderWidth = 2
    Series51.ChartArea = "ChartArea1"
    Series51.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
    Series51.Color = System.Drawing.Color.Red
    Series51.Legend = "Legend_IVtok"
    Series51.Name = "St15"
    Series52.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
    Series52.BorderWidth = 2
    Series52.ChartArea = "ChartArea1"
    Series52.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
    Series52.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
    Series52.Legend = "Legend_IVtok"
    Series52.Name = "St16"
    Series53.BorderWidth = 3
    Series53.ChartArea = "ChartArea1"
    Series53.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
    Series53.Color = System.Drawing.Color.Yellow
    Series53.Legend = "Legend_IVtok"
    Series53.Name = "St17"
    Series54.BorderWidth = 3
    Series54.ChartArea = "ChartArea1"
    Series54.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
    Series54.Color = System.Drawing.Color.White
    Series54.Legend = "Legend_IVtok"
    Series54.Name = "St18"
    Series55.BorderWidth = 3
    Series55.ChartArea = "ChartArea1"
    Series55.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
    Series55.Color = System.Drawing.Color.Red
    Series55.Legend = "Legend_IVtok"
    Series55.Name = "St19"
    Series56.BorderWidth = 3
    Series56.ChartArea = "ChartArea1"
    Series56.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
    Series56.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
    Series56.Legend = "Legend_IVtok"
    Series56.Name = "St20"
    Series57.ChartArea = "ChartArea1"
    Series57.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
    Series57.Color = System.Drawing.Color.Yellow
    Series57.IsVisibleInLegend = False
    Series57.Legend = "Legend_IVtok"
    Series57.Name = "St1-1"
    Series58.ChartArea = "ChartArea1"
    Series58.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
    Series58.Color = System.Drawing.Color.White
    Series58.IsVisibleInLegend = False
    Series58.Legend = "Legend_IVtok"
    Series58.Name = "St2-1"
    Series59.ChartArea = "ChartArea1"
    Series59.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
    Series59.Color = System.Drawing.Color.Red
    Series59.IsVisibleInLegend = False
    Series59.Legend = "Legend_IVtok"
    Series59.Name = "St3-1"
    Series60.ChartArea = "ChartArea1"
    Series60.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
    Series60.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
    Series60.IsVisibleInLegend = False
    Series60.Legend = "Legend_IVtok"
    Series60.Name = "St4-1"
    Series61.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
    Series61.BorderWidth = 2
    Series61.ChartArea = "ChartArea1"
    Series61.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
    Series61.Color = System.Drawing.Color.Yellow
    Series61.IsVisibleInLegend = False
    Series61.Legend = "Legend_IVtok"
    Series61.Name = "St5-1"
    Series62.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
    Series62.BorderWidth = 2
    Series62.ChartArea = "ChartArea1"
    Series62.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
    Series62.Color = System.Drawing.Color.White
    Series62.IsVisibleInLegend = False
    Series62.Legend = "Legend_IVtok"
    Series62.Name = "St6-1"
    Series63.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
    Series63.BorderWidth = 2
    Series63.ChartArea = "ChartArea1"
    Series63.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
    Series63.Color = System.Drawing.Color.Red
    Series63.IsVisibleInLegend = False
    Series63.Legend = "Legend_IVtok"
    Series63.Name = "St7-1"
    Series64.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dot
    Series64.BorderWidth = 2
    Series64.ChartArea = "ChartArea1"
    Series64.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
    Series64.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
    Series64.IsVisibleInLegend = False
    Series64.Legend = "Legend_IVtok"
    Series64.Name = "St8-1"
    Series65.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.DashDot
    Series65.ChartArea = "ChartArea1"
    Series65.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
    Series65.Color = System.Drawing.Color.Yellow
    Series65.IsVisibleInLegend = False
    Series65.Legend = "Legend_IVtok"
    Series65.Name = "St9-1"
    Series66.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.DashDot
    Series66.ChartArea = "ChartArea1"
    Series66.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
    Series66.Color = System.Drawing.Color.White
    Series66.IsVisibleInLegend = False
    Series66.Legend = "Legend_IVtok"
    Series66.Name = "St10-1"
    Series67.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.DashDot
    Series67.ChartArea = "ChartArea1"
    Series67.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
    Series67.Color = System.Drawing.Color.Red
    Series67.IsVisibleInLegend = False
    Series67.Legend = "Legend_IVtok"
    Series67.Name = "St11-1"
    Series68.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.DashDot
    Series68.ChartArea = "ChartArea1"
    Series68.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
    Series68.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
    Series68.IsVisibleInLegend = False
    Series68.Legend = "Legend_IVtok"
    Series68.Name = "St12-1"
    Series69.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
    Series69.BorderWidth = 2
    Series69.ChartArea = "ChartArea1"
    Series69.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
    Series69.Color = System.Drawing.Color.Yellow
    Series69.IsVisibleInLegend = False
    Series69.Legend = "Legend_IVtok"
    Series69.Name = "St13-1"
    Series70.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
    Series70.BorderWidth = 2
    Series70.ChartArea = "ChartArea1"
    Series70.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
    Series70.Color = System.Drawing.Color.White
    Series70.IsVisibleInLegend = False
    Series70.Legend = "Legend_IVtok"
    Series70.Name = "St14-1"
    Series71.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
    Series71.BorderWidth = 2
    Series71.ChartArea = "ChartArea1"
    Series71.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
    Series71.Color = System.Drawing.Color.Red
    Series71.IsVisibleInLegend = False
    Series71.Legend = "Legend_IVtok"
    Series71.Name = "St15-1"
    Series72.BorderDashStyle = System.Windows.Forms.DataVisualization.Charting.ChartDashStyle.Dash
    Series72.BorderWidth = 2
    Series72.ChartArea = "ChartArea1"
    Series72.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
    Series72.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
    Series72.IsVisibleInLegend = False
    Series72.Legend = "Legend_IVtok"
    Series72.Name = "St16-1"
    Series73.BorderWidth = 3
    Series73.ChartArea = "ChartArea1"
    Series73.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
    Series73.Color = System.Drawing.Color.Yellow
    Series73.IsVisibleInLegend = False
    Series73.Legend = "Legend_IVtok"
    Series73.Name = "St17-1"
    Series74.BorderWidth = 3
    Series74.ChartArea = "ChartArea1"
    Series74.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
    Series74.Color = System.Drawing.Color.White
    Series74.IsVisibleInLegend = False
    Series74.Legend = "Legend_IVtok"
    Series74.Name = "St18-1"
    Series75.BorderWidth = 3
    Series75.ChartArea = "ChartArea1"
    Series75.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
    Series75.Color = System.Drawing.Color.Red
    Series75.IsVisibleInLegend = False
    Series75.Legend = "Legend_IVtok"
    Series75.Name = "St19-1"
    Series76.BorderWidth = 3
    Series76.ChartArea = "ChartArea1"
    Series76.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.Line
    Series76.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
    Series76.IsVisibleInLegend = False
    Series76.Legend = "Legend_IVtok"
    Series76.Name = "St20-1"
    Me.chaStDetail.Series.Add(Series37)
    Me.chaStDetail.Series.Add(Series38)
    Me.chaStDetail.Series.Add(Series39)
    Me.chaStDetail.Series.Add(Series40)
    Me.chaStDetail.Series.Add(Series41)
    Me.chaStDetail.Series.Add(Series42)
    Me.chaStDetail.Series.Add(Series43)
    Me.chaStDetail.Series.Add(Series44)
    Me.chaStDetail.Series.Add(Series45)
    Me.chaStDetail.Series.Add(Series46)
    Me.chaStDetail.Series.Add(Series47)
    Me.chaStDetail.Series.Add(Series48)
    Me.chaStDetail.Series.Add(Series49)
    Me.chaStDetail.Series.Add(Series50)
    Me.chaStDetail.Series.Add(Series51)
    Me.chaStDetail.Series.Add(Series52)
    Me.chaStDetail.Series.Add(Series53)
    Me.chaStDetail.Series.Add(Series54)
    Me.chaStDetail.Series.Add(Series55)
    Me.chaStDetail.Series.Add(Series56)
    Me.chaStDetail.Series.Add(Series57)
    Me.chaStDetail.Series.Add(Series58)
    Me.chaStDetail.Series.Add(Series59)
    Me.chaStDetail.Series.Add(Series60)
    Me.chaStDetail.Series.Add(Series61)
    Me.chaStDetail.Series.Add(Series62)
    Me.chaStDetail.Series.Add(Series63)
    Me.chaStDetail.Series.Add(Series64)
    Me.chaStDetail.Series.Add(Series65)
    Me.chaStDetail.Series.Add(Series66)
    Me.chaStDetail.Series.Add(Series67)
    Me.chaStDetail.Series.Add(Series68)
    Me.chaStDetail.Series.Add(Series69)
    Me.chaStDetail.Series.Add(Series70)
    Me.chaStDetail.Series.Add(Series71)
    Me.chaStDetail.Series.Add(Series72)
    Me.chaStDetail.Series.Add(Series73)
    Me.chaStDetail.Series.Add(Series74)
    Me.chaStDetail.Series.Add(Series75)
    Me.chaStDetail.Series.Add(Series76)
    Me.chaStDetail.Size = New System.Drawing.Size(1210, 573)
    Me.chaStDetail.TabIndex = 0
    Me.chaStDetail.Text = "Chart1"
    '
    'frmGraph
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(1264, 711)
    Me.Controls.Add(Me.TabControl1)
    Me.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Name = "frmGraph"
    Me.Text = "波形表示"
    CType(Me.GridKihon, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.GridSyousai, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.GridHikaku, System.ComponentModel.ISupportInitialize).EndInit()
    Me.TabControl1.ResumeLayout(False)
    Me.TabPage1.ResumeLayout(False)
    Me.TabPage1.PerformLayout()
    CType(Me.GridKihonData, System.ComponentModel.ISupportInitialize).EndInit()
    Me.TabPage2.ResumeLayout(False)
    Me.TabPage2.PerformLayout()
    CType(Me.pictLegend, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.chaStDetail, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub

End Class
