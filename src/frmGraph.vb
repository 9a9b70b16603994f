' Designer-generated part of a Windows Form that declares its buttons, labels, check boxes and
' grid columns, plus the form-level state that the rest of the class shares: selection and CSV
' data structures, graph and panel parameters, scroll bars, printing coordinates, drawing brushes
' and pens, and several Boolean and counter flags. Dispose releases the designer's component
' container before handing off to the base Form. The fields carry state between event handlers, so
' their default values (Nothing, 0, False) are what any handler sees before something assigns
' them.
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmGraph
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base Form still releases its handle and child controls even
        ' if disposing the component container throws.
        Try
            ' Components are released only on an explicit Dispose (disposing True), not during
            ' finalization; the field stays Nothing when the form has no container-owned
            ' components, hence the check.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base call comes last so the form's own components are gone before the window and
            ' its controls are torn down.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods declared with Handles on these fields receive their events, and
    ''' assigning a new control to the field moves those handlers to it.
    ''' </summary>
    Friend WithEvents btnKihonAdd As System.Windows.Forms.Button
    Friend WithEvents btnGraphDraw As System.Windows.Forms.Button
    Friend WithEvents lblLegendTxt As System.Windows.Forms.Label
    Friend WithEvents lblMsgChart As System.Windows.Forms.Label
    Friend WithEvents lblSaidaiHirituMidasiSetei As System.Windows.Forms.Label
    Friend WithEvents chkKisoTokuseiSetei As System.Windows.Forms.CheckBox
    Friend WithEvents chkKihonDataSetei As System.Windows.Forms.CheckBox
    Friend WithEvents chkPVTokuseiSetei As System.Windows.Forms.CheckBox
    Friend WithEvents chkIVTokuseiSetei As System.Windows.Forms.CheckBox
    Friend WithEvents lblSaidaiHirituTaniSetei As System.Windows.Forms.Label
    Friend WithEvents lblSaidaiHirituSetei As System.Windows.Forms.Label
    Friend WithEvents chkHokan As System.Windows.Forms.CheckBox
    Friend WithEvents chkCsvOut As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' There are sixteen text columns, Col1 through Col16, for the grdSyosai grid.
    ''' </summary>
    Friend WithEvents grdSyosaiCol1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grdSyosaiCol2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grdSyosaiCol3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grdSyosaiCol4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grdSyosaiCol5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grdSyosaiCol6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grdSyosaiCol7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grdSyosaiCol8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grdSyosaiCol9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grdSyosaiCol10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grdSyosaiCol11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grdSyosaiCol12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grdSyosaiCol13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grdSyosaiCol14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grdSyosaiCol15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grdSyosaiCol16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnKihonPosUp As System.Windows.Forms.Button
    Friend WithEvents btnKihonPosDn As System.Windows.Forms.Button
    Friend WithEvents btnSelInpt As System.Windows.Forms.Button
    Friend WithEvents btnSelSave As System.Windows.Forms.Button
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents lblStatusChart As System.Windows.Forms.Label
    Friend WithEvents pictLegend As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Of the twenty-two grdKihonData columns, Col3 to Col6 are check-box columns and the rest are
    ''' text columns.
    ''' </summary>
    Friend WithEvents grdKihonDataCol1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grdKihonDataCol2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grdKihonDataCol3 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents grdKihonDataCol4 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents grdKihonDataCol5 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents grdKihonDataCol6 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents grdKihonDataCol7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grdKihonDataCol8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grdKihonDataCol9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grdKihonDataCol10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grdKihonDataCol11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grdKihonDataCol12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grdKihonDataCol13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grdKihonDataCol14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grdKihonDataCol15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grdKihonDataCol16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grdKihonDataCol17 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grdKihonDataCol18 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grdKihonDataCol19 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grdKihonDataCol20 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grdKihonDataCol21 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grdKihonDataCol22 As System.Windows.Forms.DataGridViewTextBoxColumn

    'クラス呼び出し ----------------------------------------------------------------
    'Graph表選択変数保持用
    Dim tSelectKihon As clsDefine.SENTAKU
    ''' <summary>
    ''' Class-level Dim is Private, so these structures are reachable only from code in frmGraph.
    ''' </summary>
    Dim tSelectHikaku As clsDefine.SENTAKU
    'Graph描画用CSVデータ格納用 ----------------------------------------------------
    Dim csvKihon As clsDefine.CsvData
    Dim csvHikaku As clsDefine.CsvData
    'Graph表示位置記憶 ----------------------------------------------------
    'Graphパラメータ構造体
    Dim GraPara_VA As clsDefine.GRAPARA_VA
    Dim GraPara_P1 As clsDefine.GRAPARA_P1
    Dim PanelInf As clsDefine.PANEL
    ''' <summary>
    ''' Declared with no bounds, this array is Nothing until it is ReDim'd or assigned, so reading
    ''' it first fails.
    ''' </summary>
    Dim pcsvKihonDay() As clsDefine.CsvData


    '顧客コード
    Dim txtKokyakuCodeText As String        '前回データの保持

    ''' <summary>
    ''' An Integer field starts at 0, so before any assignment the flag reads as its first listed
    ''' state.
    ''' </summary>
    Dim iHikakuDataSet As Integer           '比較データセット用FLG(0=セット済み　1=セット新規　-1=選択解除)

    Dim selectStCount As Integer            '選択ステータス数
    ''' <summary>
    ''' chkboxEditFlg and chkboxEditCanMem start False, and the row and column numbers start at 0
    ''' until set.
    ''' </summary>
    Dim chkboxEditFlg As Boolean          '行選択チェックボックス設定用
    Dim chkboxRowNum As Integer           '行選択チェックボックス配置行数
    Dim chkboxColNum As Integer           '行選択チェックボックス配置列数
    Dim chkboxEditCanMem As Boolean
    Dim selectStCountOld As Integer         '日報選択チェック場所記憶用

    Dim iMaxRowNumCom As Integer            '比較データのMAX行数

    Dim bChartDispSelEn As Boolean          '描画行選択ON/OFF
    ''' <summary>
    ''' Reading this flag lets a handler skip check-box events that the form raised itself.
    ''' </summary>
    Dim bChkBoxEventMsk As Boolean          '比較テーブルのチェックボックス処理マスク

    ' スクロールバー
    Dim vsBarKihon As VScrollBar
    ''' <summary>
    ''' Both scroll bars are Nothing until created, so code using them must run after they are
    ''' built.
    ''' </summary>
    Dim vsBarHikaku As VScrollBar

    '印刷用定数
    Private iCurrentPage As Integer 'DGV印刷処理中用

    ' 印刷時用座標
    Dim XMrg As Integer 
    ''' <summary>
    ''' Print margins and row heights are whole pixel counts and start at 0 until set.
    ''' </summary>
    Dim YMrg As Integer 
    Dim OneRowHigh As Integer
    Private OneKouHigh As Integer

    Dim sComFontType As String
    Dim iComFontSize As Integer
    ''' <summary>
    ''' Brush and Pen hold GDI resources, and these fields are Nothing until assigned.
    ''' </summary>
    Dim iComFontColor As System.Drawing.Brush
    Dim bComHeaderColor As System.Drawing.Brush
    Dim bComCellColor As System.Drawing.Brush
    Dim bHikCellColor As System.Drawing.Brush
    Dim pComCellLnCor As Pen
    ''' <summary>
    ''' Rectangle is a structure, so this field is an empty rectangle at (0, 0) rather than Nothing.
    ''' </summary>
    Dim myRec As Rectangle
    Dim bKihonAddEn As Boolean
    Dim bHikakuAddEn As Boolean
    ''' <summary>
    ''' All three enable flags start False.
    ''' </summary>
    Dim bKihonDelEn As Boolean

    Dim iKizunCalCmp As Integer                 '基準曲関係設定比較用
    Dim sKizunCalErrMsg As String               '下限値計算不能となる理由
    ''' <summary>
    ''' bSettingFlg and bSetExeFlg start False.
    ''' </summary>
    Dim bSettingFlg As Boolean                  '基準曲関係設定処理中FLG
    Dim bSetExeFlg As Boolean        '保管処理実行済みFlg
    Dim bCDrwClickFlg As Boolean

    ''' <summary>
    ''' Both sizes are 7 and are fixed at compile time, so changing them needs a rebuild.
    ''' </summary>
    Const _HEADER_FONT_SIZE As Integer = 7
    Const _COLUMN_FONT_SIZE As Integer = 7
End Class
