Imports System.Drawing.Color
Imports System.Drawing.Imaging
Imports System.IO
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft
Imports AutoCAD
Imports Microsoft.VisualBasic.DateAndTime
Imports Microsoft.Win32

Imports System.Data.OleDb
Partial Public Class frmstart
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Pads both image lists after InitializeComponent has assigned their ImageStream, so the
    ''' padding is not overwritten. The target of 17 is the highest ImageIndex the designer code
    ''' uses (16, on cmd_dmjs in imgls2) plus one. If the lists already hold 17 or more images,
    ''' nothing is added.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' frmstart.resx holds no images (see README), so blank ones keep the image indexes valid.
        For Each imgls As ImageList In New ImageList() {INGLS1, imgls2}
            ' Each blank bitmap takes the list's own ImageSize: 16x16 for INGLS1 and 32x32 for
            ' imgls2. For example, an empty imgls2 gets indexes 0 to 16, so the toolbar, CMD_next
            ' (13), CMD_write (14) and cmd_find (15) all resolve.
            While imgls.Images.Count < 17
                imgls.Images.Add(New Bitmap(imgls.ImageSize.Width, imgls.ImageSize.Height))
            End While
        Next
    End Sub

    ''' <summary>
    ''' Releases the components container, and the ImageLists created with it, only when disposing
    ''' is True. On the finalizer path only the base class runs.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs on both paths, so the form's own handle and child controls are released either way.
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Container that owns INGLS1 and imgls2, which are the two components constructed with
    ''' Me.components; Dispose frees it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Set as the form's Menu. Top-level entries appear in Index order 0 to 4, and the last one
    ''' carries the F1 and F2 shortcuts.
    ''' </summary>
    Friend WithEvents MEMCD As System.Windows.Forms.MainMenu
    Friend WithEvents MUN_SJ As System.Windows.Forms.MenuItem
    Friend WithEvents MUN_WRITE As System.Windows.Forms.MenuItem
    Friend WithEvents MUN_TXT_WRITE As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A menu item whose Text is "-" draws as a separator line rather than a command, as do
    ''' MenuItem8, MenuItem9, MenuItem12 and MenuItem23.
    ''' </summary>
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MUN_CAD_WRITE As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MUN_SJ_PX As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MUN_SJ_JS As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem23 As System.Windows.Forms.MenuItem
    Friend WithEvents MUN_SJ_EXCEL As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_YDWG As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_DZWG As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_CAD As System.Windows.Forms.MenuItem
    Friend WithEvents Menu_EXIT As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem20 As System.Windows.Forms.MenuItem
    Friend WithEvents Men_HELP_about As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' 16x16 images used by cmdbp, the tab headers (indexes 1 and 2), both "设置" buttons (index 4)
    ''' and Lbl_NOTE1 (index 5).
    ''' </summary>
    Friend WithEvents INGLS1 As System.Windows.Forms.ImageList
    ''' <summary>
    ''' Separator-style button. Toolbar buttons display in the order of the Buttons.AddRange array,
    ''' not the order of these declarations.
    ''' </summary>
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents tool_write As System.Windows.Forms.ToolBarButton
    Friend WithEvents toolbar_draw As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBar_px As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBar_JS As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton5 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBar_EXCEL As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton4 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBar_DM1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBar_DM2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton6 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBar_CAD As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBar_EXIT As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton9 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBar_HELP As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' 32x32 images shared by the toolbar and by the large command buttons at indexes 13 to 16.
    ''' </summary>
    Friend WithEvents imgls2 As System.Windows.Forms.ImageList
    ''' <summary>
    ''' Shows two panels: the first springs to fill the width, and the second sizes to its contents.
    ''' </summary>
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents TAB_WG As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Holds the preset-grid settings. Its vertical-minimum up-down starts at -2 within ±100000,
    ''' because the sign bit in the fourth Decimal word makes the value negative.
    ''' </summary>
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Lbl_NOTE1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    ''' <summary>
    ''' 5-pixel-tall green group boxes like this one act as horizontal divider bars, not containers.
    ''' </summary>
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The up-down boxes on this page are ReadOnly, so only their arrows change them, in steps of
    ''' 10 except for NU_DZ_MIN.
    ''' </summary>
    Friend WithEvents Tab_DWG As System.Windows.Forms.TabPage
    Friend WithEvents GPB_DWG As System.Windows.Forms.GroupBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents CMD_write As System.Windows.Forms.Button
    Friend WithEvents CMD_next As System.Windows.Forms.Button
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Shares GroupBox12 with RDB_sx, so choosing one clears the other.
    ''' </summary>
    Friend WithEvents RDB_ld As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Shares GroupBox11 with RDB_gc, making the two data-entry modes mutually exclusive.
    ''' </summary>
    Friend WithEvents RDB_ds As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmstart))
        Me.MEMCD = New System.Windows.Forms.MainMenu
        Me.MUN_SJ = New System.Windows.Forms.MenuItem
        Me.MUN_WRITE = New System.Windows.Forms.MenuItem
        Me.MUN_TXT_WRITE = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MUN_CAD_WRITE = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.MUN_SJ_PX = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.MUN_SJ_JS = New System.Windows.Forms.MenuItem
        Me.MenuItem23 = New System.Windows.Forms.MenuItem
        Me.MUN_SJ_EXCEL = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.Menu_YDWG = New System.Windows.Forms.MenuItem
        Me.MenuItem12 = New System.Windows.Forms.MenuItem
        Me.Menu_DZWG = New System.Windows.Forms.MenuItem
        Me.MenuItem14 = New System.Windows.Forms.MenuItem
        Me.Menu_CAD = New System.Windows.Forms.MenuItem
        Me.Menu_EXIT = New System.Windows.Forms.MenuItem
        Me.MenuItem17 = New System.Windows.Forms.MenuItem
        Me.MenuItem20 = New System.Windows.Forms.MenuItem
        Me.Menu_HELP_ZC = New System.Windows.Forms.MenuItem
        Me.Men_HELP_about = New System.Windows.Forms.MenuItem
        Me.INGLS1 = New System.Windows.Forms.ImageList(Me.components)
        Me.TOOL_GJ = New System.Windows.Forms.ToolBar
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.tool_write = New System.Windows.Forms.ToolBarButton
        Me.toolbar_draw = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton3 = New System.Windows.Forms.ToolBarButton
        Me.ToolBar_px = New System.Windows.Forms.ToolBarButton
        Me.ToolBar_JS = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton5 = New System.Windows.Forms.ToolBarButton
        Me.ToolBar_EXCEL = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton4 = New System.Windows.Forms.ToolBarButton
        Me.ToolBar_DM1 = New System.Windows.Forms.ToolBarButton
        Me.ToolBar_DM2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton6 = New System.Windows.Forms.ToolBarButton
        Me.ToolBar_CAD = New System.Windows.Forms.ToolBarButton
        Me.ToolBar_EXIT = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton9 = New System.Windows.Forms.ToolBarButton
        Me.ToolBar_HELP = New System.Windows.Forms.ToolBarButton
        Me.ToolBar_ZC = New System.Windows.Forms.ToolBarButton
        Me.imgls2 = New System.Windows.Forms.ImageList(Me.components)
        Me.cmdbp = New System.Windows.Forms.Button
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBar_SX = New System.Windows.Forms.StatusBarPanel
        Me.StatusBar_TODAY = New System.Windows.Forms.StatusBarPanel
        Me.TAB_GW = New System.Windows.Forms.TabControl
        Me.TAB_WG = New System.Windows.Forms.TabPage
        Me.CMD_WGOK1 = New System.Windows.Forms.Button
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Lbl_NOTE = New System.Windows.Forms.Label
        Me.Lbl_NOTE1 = New System.Windows.Forms.Label
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.COB_GC = New System.Windows.Forms.ComboBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.NU_ZMIN = New System.Windows.Forms.NumericUpDown
        Me.Label17 = New System.Windows.Forms.Label
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.COB_FWG = New System.Windows.Forms.ComboBox
        Me.COB_ZWG = New System.Windows.Forms.ComboBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.COB_WGLX = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.COB_HBL = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.Tab_DWG = New System.Windows.Forms.TabPage
        Me.cmd_WGOK = New System.Windows.Forms.Button
        Me.GPB_DWG = New System.Windows.Forms.GroupBox
        Me.NU_DZ_MIN = New System.Windows.Forms.NumericUpDown
        Me.NU_DZ_MAX = New System.Windows.Forms.NumericUpDown
        Me.Lbl_B_color = New System.Windows.Forms.Label
        Me.Lbl_X_color = New System.Windows.Forms.Label
        Me.Lbl_C_Color = New System.Windows.Forms.Label
        Me.COB_D_GCZZ = New System.Windows.Forms.ComboBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.COB_DS = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.NU_DH_MIN = New System.Windows.Forms.NumericUpDown
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.NU_DH_MAX = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.COB_ZXBL = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.COB_DHXBL = New System.Windows.Forms.ComboBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.GPB_WRITE = New System.Windows.Forms.GroupBox
        Me.lblPATH = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.CMD_write = New System.Windows.Forms.Button
        Me.CMD_next = New System.Windows.Forms.Button
        Me.TXT_ds = New System.Windows.Forms.TextBox
        Me.TXT_qdj = New System.Windows.Forms.TextBox
        Me.LBL_DS = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.RDB_sx = New System.Windows.Forms.RadioButton
        Me.RDB_ld = New System.Windows.Forms.RadioButton
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.RDB_ds = New System.Windows.Forms.RadioButton
        Me.RDB_gc = New System.Windows.Forms.RadioButton
        Me.txtall = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TXTsm_ds = New System.Windows.Forms.TextBox
        Me.TXThs_ds = New System.Windows.Forms.TextBox
        Me.TXThs_gc = New System.Windows.Forms.TextBox
        Me.TXTDMH = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.GPB_js = New System.Windows.Forms.GroupBox
        Me.lbljspath = New System.Windows.Forms.Label
        Me.cmd_dmjs = New System.Windows.Forms.Button
        Me.cmd_find = New System.Windows.Forms.Button
        Me.lstfile = New System.Windows.Forms.ListBox
        Me.prb_jd = New System.Windows.Forms.ProgressBar
        Me.OpenFileDialog_px = New System.Windows.Forms.OpenFileDialog
        Me.PRB_DMJD = New System.Windows.Forms.ProgressBar
        Me.LBL_ts = New System.Windows.Forms.Label
        CType(Me.StatusBar_SX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBar_TODAY, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_GW.SuspendLayout()
        Me.TAB_WG.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.NU_ZMIN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tab_DWG.SuspendLayout()
        Me.GPB_DWG.SuspendLayout()
        CType(Me.NU_DZ_MIN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NU_DZ_MAX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NU_DH_MIN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NU_DH_MAX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GPB_WRITE.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GPB_js.SuspendLayout()
        Me.SuspendLayout()
        '
        'MEMCD
        '
        Me.MEMCD.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MUN_SJ, Me.MenuItem10, Me.MenuItem14, Me.Menu_EXIT, Me.MenuItem17})
        '
        'MUN_SJ
        '
        Me.MUN_SJ.Index = 0
        Me.MUN_SJ.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MUN_WRITE, Me.MenuItem8, Me.MUN_SJ_PX, Me.MenuItem9, Me.MUN_SJ_JS, Me.MenuItem23, Me.MUN_SJ_EXCEL})
        Me.MUN_SJ.Text = "数据处理(&F)"
        '
        'MUN_WRITE
        '
        Me.MUN_WRITE.Index = 0
        Me.MUN_WRITE.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MUN_TXT_WRITE, Me.MenuItem4, Me.MUN_CAD_WRITE})
        Me.MUN_WRITE.Text = "断面数据录入(&W)"
        '
        'MUN_TXT_WRITE
        '
        Me.MUN_TXT_WRITE.Index = 0
        Me.MUN_TXT_WRITE.Text = "文本录入断面数据(&T)"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 1
        Me.MenuItem4.Text = "-"
        '
        'MUN_CAD_WRITE
        '
        Me.MUN_CAD_WRITE.Index = 2
        Me.MUN_CAD_WRITE.Text = "图形生成断面数据(&P)"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 1
        Me.MenuItem8.Text = "-"
        '
        'MUN_SJ_PX
        '
        Me.MUN_SJ_PX.Index = 2
        Me.MUN_SJ_PX.Text = "断面数据排序(&P)"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 3
        Me.MenuItem9.Text = "-"
        '
        'MUN_SJ_JS
        '
        Me.MUN_SJ_JS.Index = 4
        Me.MUN_SJ_JS.Text = "断面数据计算(&C)"
        '
        'MenuItem23
        '
        Me.MenuItem23.Index = 5
        Me.MenuItem23.Text = "-"
        '
        'MUN_SJ_EXCEL
        '
        Me.MUN_SJ_EXCEL.Index = 6
        Me.MUN_SJ_EXCEL.Text = "原始数据导入EXCEL(&E)"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 1
        Me.MenuItem10.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_YDWG, Me.MenuItem12, Me.Menu_DZWG})
        Me.MenuItem10.Text = "断面绘制(&D)"
        '
        'Menu_YDWG
        '
        Me.Menu_YDWG.Index = 0
        Me.Menu_YDWG.Text = "预定网格绘断面(&M)"
        '
        'MenuItem12
        '
        Me.MenuItem12.Index = 1
        Me.MenuItem12.Text = "-"
        '
        'Menu_DZWG
        '
        Me.Menu_DZWG.Index = 2
        Me.Menu_DZWG.Text = "定制网格绘断面(&N)"
        '
        'MenuItem14
        '
        Me.MenuItem14.Index = 2
        Me.MenuItem14.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.Menu_CAD})
        Me.MenuItem14.Text = "系统设置(&S)"
        '
        'Menu_CAD
        '
        Me.Menu_CAD.Index = 0
        Me.Menu_CAD.Text = "加载并运行CAD2004(&D)"
        '
        'Menu_EXIT
        '
        Me.Menu_EXIT.Index = 3
        Me.Menu_EXIT.Text = "退出系统(&E)"
        '
        'MenuItem17
        '
        Me.MenuItem17.Index = 4
        Me.MenuItem17.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem20, Me.Menu_HELP_ZC, Me.Men_HELP_about})
        Me.MenuItem17.Text = "帮  助(&H)"
        '
        'MenuItem20
        '
        Me.MenuItem20.Index = 0
        Me.MenuItem20.Shortcut = System.Windows.Forms.Shortcut.F1
        Me.MenuItem20.Text = "目录"
        '
        'Menu_HELP_ZC
        '
        Me.Menu_HELP_ZC.Index = 1
        Me.Menu_HELP_ZC.Shortcut = System.Windows.Forms.Shortcut.F2
        Me.Menu_HELP_ZC.Text = "注册"
        '
        'Men_HELP_about
        '
        Me.Men_HELP_about.Index = 2
        Me.Men_HELP_about.Text = "关于(&A)"
        '
        'INGLS1
        '
        Me.INGLS1.ImageSize = New System.Drawing.Size(16, 16)
        Me.INGLS1.ImageStream = CType(resources.GetObject("INGLS1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.INGLS1.TransparentColor = System.Drawing.Color.Transparent
        '
        'TOOL_GJ
        '
        Me.TOOL_GJ.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.TOOL_GJ.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton1, Me.ToolBarButton2, Me.tool_write, Me.toolbar_draw, Me.ToolBarButton3, Me.ToolBar_px, Me.ToolBar_JS, Me.ToolBarButton5, Me.ToolBar_EXCEL, Me.ToolBarButton4, Me.ToolBar_DM1, Me.ToolBar_DM2, Me.ToolBarButton6, Me.ToolBar_CAD, Me.ToolBar_EXIT, Me.ToolBarButton9, Me.ToolBar_HELP, Me.ToolBar_ZC})
        Me.TOOL_GJ.ButtonSize = New System.Drawing.Size(39, 36)
        Me.TOOL_GJ.DropDownArrows = True
        Me.TOOL_GJ.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.TOOL_GJ.ImageList = Me.imgls2
        Me.TOOL_GJ.Location = New System.Drawing.Point(0, 0)
        Me.TOOL_GJ.Name = "TOOL_GJ"
        Me.TOOL_GJ.ShowToolTips = True
        Me.TOOL_GJ.Size = New System.Drawing.Size(565, 44)
        Me.TOOL_GJ.TabIndex = 2
        '
        'ToolBarButton1
        '
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tool_write
        '
        Me.tool_write.ImageIndex = 0
        Me.tool_write.ToolTipText = "断面原始数据录入"
        '
        'toolbar_draw
        '
        Me.toolbar_draw.ImageIndex = 1
        Me.toolbar_draw.ToolTipText = "断面原始数据CAD录入"
        '
        'ToolBarButton3
        '
        Me.ToolBarButton3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBar_px
        '
        Me.ToolBar_px.ImageIndex = 3
        Me.ToolBar_px.ToolTipText = "断面数据排序"
        '
        'ToolBar_JS
        '
        Me.ToolBar_JS.ImageIndex = 4
        Me.ToolBar_JS.ToolTipText = "断面数据计算"
        '
        'ToolBarButton5
        '
        Me.ToolBarButton5.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBar_EXCEL
        '
        Me.ToolBar_EXCEL.ImageIndex = 5
        Me.ToolBar_EXCEL.ToolTipText = "断面数据导入EXCEL"
        '
        'ToolBarButton4
        '
        Me.ToolBarButton4.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBar_DM1
        '
        Me.ToolBar_DM1.ImageIndex = 7
        Me.ToolBar_DM1.ToolTipText = "预定网格绘断面"
        '
        'ToolBar_DM2
        '
        Me.ToolBar_DM2.ImageIndex = 8
        Me.ToolBar_DM2.ToolTipText = "定制网格绘断面"
        '
        'ToolBarButton6
        '
        Me.ToolBarButton6.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBar_CAD
        '
        Me.ToolBar_CAD.ImageIndex = 9
        Me.ToolBar_CAD.ToolTipText = "加载并运行CAD2004"
        '
        'ToolBar_EXIT
        '
        Me.ToolBar_EXIT.ImageIndex = 12
        Me.ToolBar_EXIT.ToolTipText = "退出断面之星"
        '
        'ToolBarButton9
        '
        Me.ToolBarButton9.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBar_HELP
        '
        Me.ToolBar_HELP.ImageIndex = 10
        Me.ToolBar_HELP.ToolTipText = "帮助"
        '
        'ToolBar_ZC
        '
        Me.ToolBar_ZC.ImageIndex = 11
        Me.ToolBar_ZC.ToolTipText = "注册"
        '
        'imgls2
        '
        Me.imgls2.ImageSize = New System.Drawing.Size(32, 32)
        Me.imgls2.ImageStream = CType(resources.GetObject("imgls2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgls2.TransparentColor = System.Drawing.Color.Transparent
        '
        'cmdbp
        '
        Me.cmdbp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdbp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdbp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdbp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdbp.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdbp.ImageIndex = 0
        Me.cmdbp.ImageList = Me.INGLS1
        Me.cmdbp.Location = New System.Drawing.Point(0, 48)
        Me.cmdbp.Name = "cmdbp"
        Me.cmdbp.Size = New System.Drawing.Size(24, 88)
        Me.cmdbp.TabIndex = 1
        Me.cmdbp.Text = "网格属性"
        Me.cmdbp.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 513)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBar_SX, Me.StatusBar_TODAY})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(565, 32)
        Me.StatusBar1.TabIndex = 8
        '
        'StatusBar_SX
        '
        Me.StatusBar_SX.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBar_SX.BorderStyle = System.Windows.Forms.StatusBarPanelBorderStyle.Raised
        Me.StatusBar_SX.Width = 539
        '
        'StatusBar_TODAY
        '
        Me.StatusBar_TODAY.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.StatusBar_TODAY.Width = 10
        '
        'TAB_GW
        '
        Me.TAB_GW.Controls.Add(Me.TAB_WG)
        Me.TAB_GW.Controls.Add(Me.Tab_DWG)
        Me.TAB_GW.ImageList = Me.INGLS1
        Me.TAB_GW.Location = New System.Drawing.Point(24, 48)
        Me.TAB_GW.Name = "TAB_GW"
        Me.TAB_GW.SelectedIndex = 0
        Me.TAB_GW.Size = New System.Drawing.Size(224, 376)
        Me.TAB_GW.TabIndex = 9
        '
        'TAB_WG
        '
        Me.TAB_WG.Controls.Add(Me.CMD_WGOK1)
        Me.TAB_WG.Controls.Add(Me.GroupBox6)
        Me.TAB_WG.ImageIndex = 1
        Me.TAB_WG.Location = New System.Drawing.Point(4, 23)
        Me.TAB_WG.Name = "TAB_WG"
        Me.TAB_WG.Size = New System.Drawing.Size(216, 349)
        Me.TAB_WG.TabIndex = 0
        Me.TAB_WG.Text = "预定网格"
        '
        'CMD_WGOK1
        '
        Me.CMD_WGOK1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CMD_WGOK1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CMD_WGOK1.ImageIndex = 4
        Me.CMD_WGOK1.ImageList = Me.INGLS1
        Me.CMD_WGOK1.Location = New System.Drawing.Point(72, 328)
        Me.CMD_WGOK1.Name = "CMD_WGOK1"
        Me.CMD_WGOK1.Size = New System.Drawing.Size(56, 32)
        Me.CMD_WGOK1.TabIndex = 1
        Me.CMD_WGOK1.Text = "设置"
        Me.CMD_WGOK1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label19)
        Me.GroupBox6.Controls.Add(Me.Lbl_NOTE)
        Me.GroupBox6.Controls.Add(Me.Lbl_NOTE1)
        Me.GroupBox6.Controls.Add(Me.GroupBox10)
        Me.GroupBox6.Controls.Add(Me.COB_GC)
        Me.GroupBox6.Controls.Add(Me.Label18)
        Me.GroupBox6.Controls.Add(Me.NU_ZMIN)
        Me.GroupBox6.Controls.Add(Me.Label17)
        Me.GroupBox6.Controls.Add(Me.GroupBox9)
        Me.GroupBox6.Controls.Add(Me.COB_FWG)
        Me.GroupBox6.Controls.Add(Me.COB_ZWG)
        Me.GroupBox6.Controls.Add(Me.Label15)
        Me.GroupBox6.Controls.Add(Me.Label14)
        Me.GroupBox6.Controls.Add(Me.COB_WGLX)
        Me.GroupBox6.Controls.Add(Me.Label13)
        Me.GroupBox6.Controls.Add(Me.Label12)
        Me.GroupBox6.Controls.Add(Me.COB_HBL)
        Me.GroupBox6.Controls.Add(Me.Label11)
        Me.GroupBox6.Controls.Add(Me.GroupBox7)
        Me.GroupBox6.Controls.Add(Me.GroupBox8)
        Me.GroupBox6.Location = New System.Drawing.Point(4, 8)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(192, 312)
        Me.GroupBox6.TabIndex = 0
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "网格属性:"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(88, 93)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(100, 17)
        Me.Label19.TabIndex = 20
        Me.Label19.Text = "1：100"
        '
        'Lbl_NOTE
        '
        Me.Lbl_NOTE.Location = New System.Drawing.Point(32, 251)
        Me.Lbl_NOTE.Name = "Lbl_NOTE"
        Me.Lbl_NOTE.Size = New System.Drawing.Size(152, 48)
        Me.Lbl_NOTE.TabIndex = 19
        '
        'Lbl_NOTE1
        '
        Me.Lbl_NOTE1.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Lbl_NOTE1.ImageIndex = 5
        Me.Lbl_NOTE1.ImageList = Me.INGLS1
        Me.Lbl_NOTE1.Location = New System.Drawing.Point(8, 248)
        Me.Lbl_NOTE1.Name = "Lbl_NOTE1"
        Me.Lbl_NOTE1.Size = New System.Drawing.Size(24, 24)
        Me.Lbl_NOTE1.TabIndex = 18
        Me.Lbl_NOTE1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBox10
        '
        Me.GroupBox10.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox10.Location = New System.Drawing.Point(8, 240)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(176, 5)
        Me.GroupBox10.TabIndex = 17
        Me.GroupBox10.TabStop = False
        '
        'COB_GC
        '
        Me.COB_GC.Location = New System.Drawing.Point(88, 216)
        Me.COB_GC.Name = "COB_GC"
        Me.COB_GC.Size = New System.Drawing.Size(88, 20)
        Me.COB_GC.TabIndex = 6
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(25, 221)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(72, 16)
        Me.Label18.TabIndex = 15
        Me.Label18.Text = "高程基准："
        '
        'NU_ZMIN
        '
        Me.NU_ZMIN.Location = New System.Drawing.Point(88, 192)
        Me.NU_ZMIN.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.NU_ZMIN.Minimum = New Decimal(New Integer() {100000, 0, 0, -2147483648})
        Me.NU_ZMIN.Name = "NU_ZMIN"
        Me.NU_ZMIN.Size = New System.Drawing.Size(88, 21)
        Me.NU_ZMIN.TabIndex = 5
        Me.NU_ZMIN.Value = New Decimal(New Integer() {2, 0, 0, -2147483648})
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(16, 197)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(83, 16)
        Me.Label17.TabIndex = 13
        Me.Label17.Text = "纵向最小值："
        '
        'GroupBox9
        '
        Me.GroupBox9.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox9.Location = New System.Drawing.Point(8, 176)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(176, 5)
        Me.GroupBox9.TabIndex = 12
        Me.GroupBox9.TabStop = False
        '
        'COB_FWG
        '
        Me.COB_FWG.Location = New System.Drawing.Point(88, 152)
        Me.COB_FWG.Name = "COB_FWG"
        Me.COB_FWG.Size = New System.Drawing.Size(88, 20)
        Me.COB_FWG.TabIndex = 3
        '
        'COB_ZWG
        '
        Me.COB_ZWG.Location = New System.Drawing.Point(88, 128)
        Me.COB_ZWG.Name = "COB_ZWG"
        Me.COB_ZWG.Size = New System.Drawing.Size(88, 20)
        Me.COB_ZWG.TabIndex = 2
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(13, 155)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(80, 16)
        Me.Label15.TabIndex = 9
        Me.Label15.Text = "负网格类型："
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(13, 131)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(80, 16)
        Me.Label14.TabIndex = 8
        Me.Label14.Text = "正网格类型："
        '
        'COB_WGLX
        '
        Me.COB_WGLX.Location = New System.Drawing.Point(88, 24)
        Me.COB_WGLX.Name = "COB_WGLX"
        Me.COB_WGLX.Size = New System.Drawing.Size(88, 20)
        Me.COB_WGLX.TabIndex = 0
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(24, 27)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(72, 16)
        Me.Label13.TabIndex = 5
        Me.Label13.Text = "网格类型："
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(24, 94)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(72, 16)
        Me.Label12.TabIndex = 2
        Me.Label12.Text = "纵向比例："
        '
        'COB_HBL
        '
        Me.COB_HBL.ItemHeight = 12
        Me.COB_HBL.Location = New System.Drawing.Point(88, 64)
        Me.COB_HBL.Name = "COB_HBL"
        Me.COB_HBL.Size = New System.Drawing.Size(88, 20)
        Me.COB_HBL.TabIndex = 1
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(24, 67)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(72, 16)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "横向比例："
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox7.Location = New System.Drawing.Point(8, 112)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(176, 5)
        Me.GroupBox7.TabIndex = 4
        Me.GroupBox7.TabStop = False
        '
        'GroupBox8
        '
        Me.GroupBox8.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox8.Location = New System.Drawing.Point(8, 48)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(176, 5)
        Me.GroupBox8.TabIndex = 7
        Me.GroupBox8.TabStop = False
        '
        'Tab_DWG
        '
        Me.Tab_DWG.Controls.Add(Me.cmd_WGOK)
        Me.Tab_DWG.Controls.Add(Me.GPB_DWG)
        Me.Tab_DWG.ImageIndex = 2
        Me.Tab_DWG.Location = New System.Drawing.Point(4, 23)
        Me.Tab_DWG.Name = "Tab_DWG"
        Me.Tab_DWG.Size = New System.Drawing.Size(216, 349)
        Me.Tab_DWG.TabIndex = 1
        Me.Tab_DWG.Text = "定制网格"
        '
        'cmd_WGOK
        '
        Me.cmd_WGOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd_WGOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd_WGOK.ImageIndex = 4
        Me.cmd_WGOK.ImageList = Me.INGLS1
        Me.cmd_WGOK.Location = New System.Drawing.Point(72, 328)
        Me.cmd_WGOK.Name = "cmd_WGOK"
        Me.cmd_WGOK.Size = New System.Drawing.Size(56, 32)
        Me.cmd_WGOK.TabIndex = 12
        Me.cmd_WGOK.Text = "设置"
        Me.cmd_WGOK.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GPB_DWG
        '
        Me.GPB_DWG.BackColor = System.Drawing.SystemColors.Control
        Me.GPB_DWG.Controls.Add(Me.NU_DZ_MIN)
        Me.GPB_DWG.Controls.Add(Me.NU_DZ_MAX)
        Me.GPB_DWG.Controls.Add(Me.Lbl_B_color)
        Me.GPB_DWG.Controls.Add(Me.Lbl_X_color)
        Me.GPB_DWG.Controls.Add(Me.Lbl_C_Color)
        Me.GPB_DWG.Controls.Add(Me.COB_D_GCZZ)
        Me.GPB_DWG.Controls.Add(Me.Label16)
        Me.GPB_DWG.Controls.Add(Me.Label10)
        Me.GPB_DWG.Controls.Add(Me.GroupBox2)
        Me.GPB_DWG.Controls.Add(Me.COB_DS)
        Me.GPB_DWG.Controls.Add(Me.Label9)
        Me.GPB_DWG.Controls.Add(Me.GroupBox5)
        Me.GPB_DWG.Controls.Add(Me.Label8)
        Me.GPB_DWG.Controls.Add(Me.Label7)
        Me.GPB_DWG.Controls.Add(Me.Label6)
        Me.GPB_DWG.Controls.Add(Me.Label5)
        Me.GPB_DWG.Controls.Add(Me.NU_DH_MIN)
        Me.GPB_DWG.Controls.Add(Me.GroupBox3)
        Me.GPB_DWG.Controls.Add(Me.Label4)
        Me.GPB_DWG.Controls.Add(Me.NU_DH_MAX)
        Me.GPB_DWG.Controls.Add(Me.Label3)
        Me.GPB_DWG.Controls.Add(Me.COB_ZXBL)
        Me.GPB_DWG.Controls.Add(Me.Label2)
        Me.GPB_DWG.Controls.Add(Me.Label1)
        Me.GPB_DWG.Controls.Add(Me.COB_DHXBL)
        Me.GPB_DWG.Controls.Add(Me.GroupBox4)
        Me.GPB_DWG.Location = New System.Drawing.Point(4, 8)
        Me.GPB_DWG.Name = "GPB_DWG"
        Me.GPB_DWG.Size = New System.Drawing.Size(192, 312)
        Me.GPB_DWG.TabIndex = 11
        Me.GPB_DWG.TabStop = False
        Me.GPB_DWG.Text = "网格属性:"
        '
        'NU_DZ_MIN
        '
        Me.NU_DZ_MIN.Location = New System.Drawing.Point(88, 184)
        Me.NU_DZ_MIN.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.NU_DZ_MIN.Minimum = New Decimal(New Integer() {100000, 0, 0, -2147483648})
        Me.NU_DZ_MIN.Name = "NU_DZ_MIN"
        Me.NU_DZ_MIN.ReadOnly = True
        Me.NU_DZ_MIN.Size = New System.Drawing.Size(88, 21)
        Me.NU_DZ_MIN.TabIndex = 24
        '
        'NU_DZ_MAX
        '
        Me.NU_DZ_MAX.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NU_DZ_MAX.Location = New System.Drawing.Point(88, 160)
        Me.NU_DZ_MAX.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.NU_DZ_MAX.Minimum = New Decimal(New Integer() {100000, 0, 0, -2147483648})
        Me.NU_DZ_MAX.Name = "NU_DZ_MAX"
        Me.NU_DZ_MAX.ReadOnly = True
        Me.NU_DZ_MAX.Size = New System.Drawing.Size(88, 21)
        Me.NU_DZ_MAX.TabIndex = 23
        '
        'Lbl_B_color
        '
        Me.Lbl_B_color.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl_B_color.Location = New System.Drawing.Point(88, 288)
        Me.Lbl_B_color.Name = "Lbl_B_color"
        Me.Lbl_B_color.Size = New System.Drawing.Size(88, 16)
        Me.Lbl_B_color.TabIndex = 22
        '
        'Lbl_X_color
        '
        Me.Lbl_X_color.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl_X_color.Location = New System.Drawing.Point(88, 264)
        Me.Lbl_X_color.Name = "Lbl_X_color"
        Me.Lbl_X_color.Size = New System.Drawing.Size(88, 16)
        Me.Lbl_X_color.TabIndex = 21
        '
        'Lbl_C_Color
        '
        Me.Lbl_C_Color.BackColor = System.Drawing.SystemColors.Control
        Me.Lbl_C_Color.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Lbl_C_Color.Location = New System.Drawing.Point(88, 240)
        Me.Lbl_C_Color.Name = "Lbl_C_Color"
        Me.Lbl_C_Color.Size = New System.Drawing.Size(88, 16)
        Me.Lbl_C_Color.TabIndex = 20
        '
        'COB_D_GCZZ
        '
        Me.COB_D_GCZZ.Location = New System.Drawing.Point(88, 216)
        Me.COB_D_GCZZ.Name = "COB_D_GCZZ"
        Me.COB_D_GCZZ.Size = New System.Drawing.Size(88, 20)
        Me.COB_D_GCZZ.TabIndex = 19
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(24, 216)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(72, 16)
        Me.Label16.TabIndex = 18
        Me.Label16.Text = "高程基准："
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(16, 288)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(72, 16)
        Me.Label10.TabIndex = 17
        Me.Label10.Text = "标注颜色："
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox2.Location = New System.Drawing.Point(8, 40)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(176, 5)
        Me.GroupBox2.TabIndex = 16
        Me.GroupBox2.TabStop = False
        '
        'COB_DS
        '
        Me.COB_DS.Location = New System.Drawing.Point(88, 16)
        Me.COB_DS.Name = "COB_DS"
        Me.COB_DS.Size = New System.Drawing.Size(88, 20)
        Me.COB_DS.TabIndex = 15
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(20, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(72, 16)
        Me.Label9.TabIndex = 14
        Me.Label9.Text = "预定式号："
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox5.Location = New System.Drawing.Point(8, 208)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(176, 5)
        Me.GroupBox5.TabIndex = 13
        Me.GroupBox5.TabStop = False
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 184)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 16)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "纵向最小值："
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(8, 160)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 16)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "纵向最大值："
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 264)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 16)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "细格网颜色："
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 240)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 16)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "粗格网颜色："
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'NU_DH_MIN
        '
        Me.NU_DH_MIN.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NU_DH_MIN.Location = New System.Drawing.Point(88, 128)
        Me.NU_DH_MIN.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.NU_DH_MIN.Minimum = New Decimal(New Integer() {100000, 0, 0, -2147483648})
        Me.NU_DH_MIN.Name = "NU_DH_MIN"
        Me.NU_DH_MIN.ReadOnly = True
        Me.NU_DH_MIN.Size = New System.Drawing.Size(88, 21)
        Me.NU_DH_MIN.TabIndex = 8
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox3.Location = New System.Drawing.Point(8, 96)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(176, 5)
        Me.GroupBox3.TabIndex = 7
        Me.GroupBox3.TabStop = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 128)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 16)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "横向最小值："
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'NU_DH_MAX
        '
        Me.NU_DH_MAX.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NU_DH_MAX.Location = New System.Drawing.Point(88, 104)
        Me.NU_DH_MAX.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.NU_DH_MAX.Minimum = New Decimal(New Integer() {100000, 0, 0, -2147483648})
        Me.NU_DH_MAX.Name = "NU_DH_MAX"
        Me.NU_DH_MAX.ReadOnly = True
        Me.NU_DH_MAX.Size = New System.Drawing.Size(88, 21)
        Me.NU_DH_MAX.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 104)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "横向最大值："
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'COB_ZXBL
        '
        Me.COB_ZXBL.Location = New System.Drawing.Point(88, 72)
        Me.COB_ZXBL.Name = "COB_ZXBL"
        Me.COB_ZXBL.Size = New System.Drawing.Size(88, 20)
        Me.COB_ZXBL.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "横向比例："
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "纵向比例："
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'COB_DHXBL
        '
        Me.COB_DHXBL.Location = New System.Drawing.Point(88, 48)
        Me.COB_DHXBL.Name = "COB_DHXBL"
        Me.COB_DHXBL.Size = New System.Drawing.Size(88, 20)
        Me.COB_DHXBL.TabIndex = 1
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox4.Location = New System.Drawing.Point(8, 152)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(176, 5)
        Me.GroupBox4.TabIndex = 8
        Me.GroupBox4.TabStop = False
        '
        'GPB_WRITE
        '
        Me.GPB_WRITE.Controls.Add(Me.lblPATH)
        Me.GPB_WRITE.Controls.Add(Me.Label26)
        Me.GPB_WRITE.Controls.Add(Me.CMD_write)
        Me.GPB_WRITE.Controls.Add(Me.CMD_next)
        Me.GPB_WRITE.Controls.Add(Me.TXT_ds)
        Me.GPB_WRITE.Controls.Add(Me.TXT_qdj)
        Me.GPB_WRITE.Controls.Add(Me.LBL_DS)
        Me.GPB_WRITE.Controls.Add(Me.Label24)
        Me.GPB_WRITE.Controls.Add(Me.GroupBox12)
        Me.GPB_WRITE.Controls.Add(Me.GroupBox11)
        Me.GPB_WRITE.Controls.Add(Me.txtall)
        Me.GPB_WRITE.Controls.Add(Me.GroupBox1)
        Me.GPB_WRITE.Location = New System.Drawing.Point(24, 40)
        Me.GPB_WRITE.Name = "GPB_WRITE"
        Me.GPB_WRITE.Size = New System.Drawing.Size(48, 16)
        Me.GPB_WRITE.TabIndex = 10
        Me.GPB_WRITE.TabStop = False
        '
        'lblPATH
        '
        Me.lblPATH.ForeColor = System.Drawing.Color.Red
        Me.lblPATH.Location = New System.Drawing.Point(88, 224)
        Me.lblPATH.Name = "lblPATH"
        Me.lblPATH.Size = New System.Drawing.Size(192, 16)
        Me.lblPATH.TabIndex = 13
        Me.lblPATH.Text = "NO SAVE PATH!"
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(24, 224)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(72, 16)
        Me.Label26.TabIndex = 12
        Me.Label26.Text = "保存路径："
        '
        'CMD_write
        '
        Me.CMD_write.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CMD_write.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CMD_write.ImageIndex = 14
        Me.CMD_write.ImageList = Me.imgls2
        Me.CMD_write.Location = New System.Drawing.Point(424, 336)
        Me.CMD_write.Name = "CMD_write"
        Me.CMD_write.Size = New System.Drawing.Size(80, 40)
        Me.CMD_write.TabIndex = 11
        Me.CMD_write.Text = "重新输"
        Me.CMD_write.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CMD_next
        '
        Me.CMD_next.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CMD_next.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CMD_next.ImageIndex = 13
        Me.CMD_next.ImageList = Me.imgls2
        Me.CMD_next.Location = New System.Drawing.Point(424, 280)
        Me.CMD_next.Name = "CMD_next"
        Me.CMD_next.Size = New System.Drawing.Size(80, 40)
        Me.CMD_next.TabIndex = 10
        Me.CMD_next.Text = "下一站"
        Me.CMD_next.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TXT_ds
        '
        Me.TXT_ds.Location = New System.Drawing.Point(360, 184)
        Me.TXT_ds.Name = "TXT_ds"
        Me.TXT_ds.Size = New System.Drawing.Size(160, 21)
        Me.TXT_ds.TabIndex = 9
        Me.TXT_ds.Text = ""
        '
        'TXT_qdj
        '
        Me.TXT_qdj.Location = New System.Drawing.Point(360, 144)
        Me.TXT_qdj.Name = "TXT_qdj"
        Me.TXT_qdj.Size = New System.Drawing.Size(160, 21)
        Me.TXT_qdj.TabIndex = 8
        Me.TXT_qdj.Text = ""
        '
        'LBL_DS
        '
        Me.LBL_DS.Location = New System.Drawing.Point(296, 187)
        Me.LBL_DS.Name = "LBL_DS"
        Me.LBL_DS.Size = New System.Drawing.Size(80, 23)
        Me.LBL_DS.TabIndex = 5
        Me.LBL_DS.Text = "读    数："
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(296, 149)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(80, 23)
        Me.Label24.TabIndex = 4
        Me.Label24.Text = "起 点 距："
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.RDB_sx)
        Me.GroupBox12.Controls.Add(Me.RDB_ld)
        Me.GroupBox12.Location = New System.Drawing.Point(288, 88)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(232, 48)
        Me.GroupBox12.TabIndex = 3
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "请选择断面测量位置："
        '
        'RDB_sx
        '
        Me.RDB_sx.Location = New System.Drawing.Point(136, 16)
        Me.RDB_sx.Name = "RDB_sx"
        Me.RDB_sx.Size = New System.Drawing.Size(64, 24)
        Me.RDB_sx.TabIndex = 2
        Me.RDB_sx.Text = "水下"
        '
        'RDB_ld
        '
        Me.RDB_ld.Location = New System.Drawing.Point(24, 16)
        Me.RDB_ld.Name = "RDB_ld"
        Me.RDB_ld.Size = New System.Drawing.Size(72, 24)
        Me.RDB_ld.TabIndex = 1
        Me.RDB_ld.Text = "陆地"
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.RDB_ds)
        Me.GroupBox11.Controls.Add(Me.RDB_gc)
        Me.GroupBox11.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GroupBox11.Location = New System.Drawing.Point(288, 32)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(232, 48)
        Me.GroupBox11.TabIndex = 2
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "请选择录入数据类型："
        '
        'RDB_ds
        '
        Me.RDB_ds.Location = New System.Drawing.Point(136, 16)
        Me.RDB_ds.Name = "RDB_ds"
        Me.RDB_ds.Size = New System.Drawing.Size(80, 24)
        Me.RDB_ds.TabIndex = 1
        Me.RDB_ds.Text = "读数录入"
        '
        'RDB_gc
        '
        Me.RDB_gc.Location = New System.Drawing.Point(24, 16)
        Me.RDB_gc.Name = "RDB_gc"
        Me.RDB_gc.Size = New System.Drawing.Size(88, 24)
        Me.RDB_gc.TabIndex = 0
        Me.RDB_gc.Text = "高程录入"
        '
        'txtall
        '
        Me.txtall.AcceptsReturn = True
        Me.txtall.Location = New System.Drawing.Point(16, 240)
        Me.txtall.Multiline = True
        Me.txtall.Name = "txtall"
        Me.txtall.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtall.Size = New System.Drawing.Size(360, 152)
        Me.txtall.TabIndex = 1
        Me.txtall.Text = ""
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TXTsm_ds)
        Me.GroupBox1.Controls.Add(Me.TXThs_ds)
        Me.GroupBox1.Controls.Add(Me.TXThs_gc)
        Me.GroupBox1.Controls.Add(Me.TXTDMH)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(16, 24)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(264, 184)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "请输入断面要素："
        '
        'TXTsm_ds
        '
        Me.TXTsm_ds.Location = New System.Drawing.Point(80, 144)
        Me.TXTsm_ds.Name = "TXTsm_ds"
        Me.TXTsm_ds.Size = New System.Drawing.Size(160, 21)
        Me.TXTsm_ds.TabIndex = 7
        Me.TXTsm_ds.Text = ""
        '
        'TXThs_ds
        '
        Me.TXThs_ds.Location = New System.Drawing.Point(80, 104)
        Me.TXThs_ds.Name = "TXThs_ds"
        Me.TXThs_ds.Size = New System.Drawing.Size(160, 21)
        Me.TXThs_ds.TabIndex = 6
        Me.TXThs_ds.Text = ""
        '
        'TXThs_gc
        '
        Me.TXThs_gc.Location = New System.Drawing.Point(80, 64)
        Me.TXThs_gc.Name = "TXThs_gc"
        Me.TXThs_gc.Size = New System.Drawing.Size(160, 21)
        Me.TXThs_gc.TabIndex = 5
        Me.TXThs_gc.Text = ""
        '
        'TXTDMH
        '
        Me.TXTDMH.Location = New System.Drawing.Point(80, 24)
        Me.TXTDMH.Name = "TXTDMH"
        Me.TXTDMH.Size = New System.Drawing.Size(160, 21)
        Me.TXTDMH.TabIndex = 4
        Me.TXTDMH.Text = ""
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(16, 147)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(80, 16)
        Me.Label23.TabIndex = 3
        Me.Label23.Text = "水面读数："
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(16, 107)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(80, 16)
        Me.Label22.TabIndex = 2
        Me.Label22.Text = "后视读数："
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(16, 67)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(80, 16)
        Me.Label21.TabIndex = 1
        Me.Label21.Text = "后视高程："
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(16, 29)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(80, 23)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "断 面 号："
        '
        'GPB_js
        '
        Me.GPB_js.Controls.Add(Me.lbljspath)
        Me.GPB_js.Controls.Add(Me.cmd_dmjs)
        Me.GPB_js.Controls.Add(Me.cmd_find)
        Me.GPB_js.Controls.Add(Me.lstfile)
        Me.GPB_js.Controls.Add(Me.prb_jd)
        Me.GPB_js.Location = New System.Drawing.Point(312, 48)
        Me.GPB_js.Name = "GPB_js"
        Me.GPB_js.Size = New System.Drawing.Size(224, 368)
        Me.GPB_js.TabIndex = 11
        Me.GPB_js.TabStop = False
        '
        'lbljspath
        '
        Me.lbljspath.Location = New System.Drawing.Point(24, 24)
        Me.lbljspath.Name = "lbljspath"
        Me.lbljspath.Size = New System.Drawing.Size(480, 24)
        Me.lbljspath.TabIndex = 11
        Me.lbljspath.Text = "NO PATH!"
        '
        'cmd_dmjs
        '
        Me.cmd_dmjs.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd_dmjs.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd_dmjs.ImageIndex = 16
        Me.cmd_dmjs.ImageList = Me.imgls2
        Me.cmd_dmjs.Location = New System.Drawing.Point(288, 336)
        Me.cmd_dmjs.Name = "cmd_dmjs"
        Me.cmd_dmjs.Size = New System.Drawing.Size(152, 40)
        Me.cmd_dmjs.TabIndex = 10
        Me.cmd_dmjs.Text = "计 算 断 面 数 据"
        Me.cmd_dmjs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmd_find
        '
        Me.cmd_find.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmd_find.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmd_find.ImageIndex = 15
        Me.cmd_find.ImageList = Me.imgls2
        Me.cmd_find.Location = New System.Drawing.Point(88, 336)
        Me.cmd_find.Name = "cmd_find"
        Me.cmd_find.Size = New System.Drawing.Size(152, 40)
        Me.cmd_find.TabIndex = 9
        Me.cmd_find.Text = "搜 索 相 关 文 件"
        Me.cmd_find.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lstfile
        '
        Me.lstfile.BackColor = System.Drawing.SystemColors.Window
        Me.lstfile.ItemHeight = 12
        Me.lstfile.Location = New System.Drawing.Point(24, 48)
        Me.lstfile.Name = "lstfile"
        Me.lstfile.Size = New System.Drawing.Size(488, 280)
        Me.lstfile.Sorted = True
        Me.lstfile.TabIndex = 8
        '
        'prb_jd
        '
        Me.prb_jd.Location = New System.Drawing.Point(24, 384)
        Me.prb_jd.Name = "prb_jd"
        Me.prb_jd.Size = New System.Drawing.Size(488, 16)
        Me.prb_jd.Step = 1
        Me.prb_jd.TabIndex = 7
        '
        'PRB_DMJD
        '
        Me.PRB_DMJD.Location = New System.Drawing.Point(16, 416)
        Me.PRB_DMJD.Name = "PRB_DMJD"
        Me.PRB_DMJD.Size = New System.Drawing.Size(536, 23)
        Me.PRB_DMJD.TabIndex = 12
        '
        'LBL_ts
        '
        Me.LBL_ts.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.LBL_ts.ForeColor = System.Drawing.Color.Red
        Me.LBL_ts.Location = New System.Drawing.Point(152, 392)
        Me.LBL_ts.Name = "LBL_ts"
        Me.LBL_ts.Size = New System.Drawing.Size(256, 24)
        Me.LBL_ts.TabIndex = 13
        Me.LBL_ts.Text = "正在生成CAD断面！！！请等待..."
        '
        'frmstart
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(565, 545)
        Me.Controls.Add(Me.LBL_ts)
        Me.Controls.Add(Me.PRB_DMJD)
        Me.Controls.Add(Me.GPB_js)
        Me.Controls.Add(Me.GPB_WRITE)
        Me.Controls.Add(Me.TAB_GW)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.TOOL_GJ)
        Me.Controls.Add(Me.cmdbp)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Menu = Me.MEMCD
        Me.Name = "frmstart"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "宇飞断面之星3.0"
        CType(Me.StatusBar_SX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBar_TODAY, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_GW.ResumeLayout(False)
        Me.TAB_WG.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        CType(Me.NU_ZMIN, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tab_DWG.ResumeLayout(False)
        Me.GPB_DWG.ResumeLayout(False)
        CType(Me.NU_DZ_MIN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NU_DZ_MAX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NU_DH_MIN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NU_DH_MAX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GPB_WRITE.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GPB_js.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
