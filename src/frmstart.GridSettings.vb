' Checks the registration result and the bytes it returns, then fills the preset-grid and
' custom-grid controls from dmini.ini through sGetINI. Three buttons lead into WGSZ, which writes
' the controls back to the same file. CMD_WGOK1 saves the preset section, and cmd_WGOK checks the
' custom ranges and then saves the custom style. cmdbp first reveals the collapsed TAB_GW, and on
' later clicks it saves. YD_DZ is set just before each WGSZ call and picks which INI sections are
' written. Color labels take their color from myform3's dialog through COLOR_ID and are stored as
' ARGB integers.
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmstart
    Inherits System.Windows.Forms.Form

#Region " Windows 窗体设计器生成的代码 "

    Friend WithEvents cmdbp As System.Windows.Forms.Button
    Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
    Private WithEvents TAB_GW As System.Windows.Forms.TabControl
    Friend WithEvents cmd_WGOK As System.Windows.Forms.Button
    Friend WithEvents Lbl_C_Color As System.Windows.Forms.Label
    Friend WithEvents Lbl_X_color As System.Windows.Forms.Label
    Friend WithEvents Lbl_NOTE As System.Windows.Forms.Label
    Friend WithEvents ToolBar_ZC As System.Windows.Forms.ToolBarButton
    Friend WithEvents COB_WGLX As System.Windows.Forms.ComboBox
    Friend WithEvents COB_HBL As System.Windows.Forms.ComboBox
    Friend WithEvents COB_GC As System.Windows.Forms.ComboBox
    Friend WithEvents NU_ZMIN As System.Windows.Forms.NumericUpDown
    Friend WithEvents COB_FWG As System.Windows.Forms.ComboBox
    Friend WithEvents COB_ZWG As System.Windows.Forms.ComboBox
    Friend WithEvents CMD_WGOK1 As System.Windows.Forms.Button
    Friend WithEvents COB_DS As System.Windows.Forms.ComboBox
    Friend WithEvents NU_DZ_MIN As System.Windows.Forms.NumericUpDown
    Friend WithEvents NU_DZ_MAX As System.Windows.Forms.NumericUpDown
    Friend WithEvents NU_DH_MIN As System.Windows.Forms.NumericUpDown
    Friend WithEvents NU_DH_MAX As System.Windows.Forms.NumericUpDown
    Friend WithEvents COB_DHXBL As System.Windows.Forms.ComboBox
    Friend WithEvents COB_D_GCZZ As System.Windows.Forms.ComboBox
    Friend WithEvents COB_ZXBL As System.Windows.Forms.ComboBox
    Friend WithEvents Lbl_B_color As System.Windows.Forms.Label
    Friend WithEvents GPB_WRITE As System.Windows.Forms.GroupBox
    Friend WithEvents TOOL_GJ As System.Windows.Forms.ToolBar
    Friend WithEvents GPB_js As System.Windows.Forms.GroupBox
    Friend WithEvents LBL_ts As System.Windows.Forms.Label
    Friend WithEvents PRB_DMJD As System.Windows.Forms.ProgressBar
    Friend WithEvents StatusBar_SX As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBar_TODAY As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Menu_HELP_ZC As System.Windows.Forms.MenuItem
#End Region

    ''' <summary>
    ''' Stays False until the first cmdbp click gives TAB_GW a real size; after that, every cmdbp
    ''' click saves through WGSZ instead.
    ''' </summary>
    Dim BUT_A As Boolean
    ''' <summary>
    ''' Form-level loop counter used by the load handler to copy the buffer into TestLock.
    ''' </summary>
    Dim i As Integer
    ''' <summary>
    ''' Chooses which branch WGSZ writes: CMD_WGOK1 sets it True and cmd_WGOK sets it False just
    ''' before calling WGSZ. A cmdbp save reuses whichever value was set last, which is False if
    ''' neither button has been clicked.
    ''' </summary>
    Dim YD_DZ As Boolean
    ''' <summary>
    ''' Ten-character buffer whose Value is passed to WZKEY930; the load handler then reads
    ''' characters 1 to 10 of it into TestLock as character codes.
    ''' </summary>
    Dim lpBuffer As New FixedLengthString(10)
#Region "窗体载入 "

    ''' <summary>
    ''' Runs the registration checks before filling any control. Each failed check shows a message
    ''' and exits, leaving the remaining controls with their designer defaults. Because the last
    ''' check sits midway, a failure there can leave the preset tab filled while the custom tab
    ''' stays empty.
    ''' </summary>
    Private Sub frmstart_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' These three values and the trailing 0 are passed unchanged to WZKEY930.
        Dim mustr As Integer = 8
        Dim yuc As Integer = 60
        Dim serial_key As Integer = 3000
        ' On -8 the registration toolbar button and help menu item are removed, and on -1 loading
        ' stops. Any other result falls through to the byte checks below.
        Zhuce = WZKEY930(mustr, yuc, serial_key, lpBuffer.Value, 0)
        If Zhuce = -8 Then  '注册码正确
            TOOL_GJ.Buttons.Remove(ToolBar_ZC)
            MenuItem17.MenuItems.Remove(Menu_HELP_ZC)
        ElseIf Zhuce = -1 Then
            MsgBox("软件没有注册!无法计算", vbInformation, "注册")
            Exit Sub
        End If
        ' Mid is 1-based, so i running 1 to 10 covers the whole ten-character buffer, and Asc
        ' stores each character's code in TestLock.
        For i = 1 To 10
            TestLock(i) = Asc(Mid(lpBuffer.Value, i, 1))
        Next
        ' The first stored code must equal 15, or loading stops here before any grid control is
        ' filled.
        If TestLock(1) <> 15 Then
            MsgBox("软件没有注册!无法运行", vbInformation, "注册")
            Exit Sub
        End If
        '包络面积加度进度调用
        PRB_DMJD.Visible = False
        LBL_ts.Visible = False
        SAVE_PATH = ""
        save_yes = False
        GPB_WRITE.Visible = False
        ' Fixed client size; frmstart_Resize forces the same values back on every resize.
        Me.Height = 536
        Me.Width = 576
        ' Built from the current working directory rather than the executable's folder, so
        ' starting the program from another directory reads and writes a different INI file.
        sinifile = System.IO.Directory.GetCurrentDirectory + "\dmini.ini" '文件路径
        BUT_A = False
        Me.Lbl_NOTE.Text = "注意：" & vbCrLf & "纵网格纵间距仅9米！此网" & vbCrLf & "格适合地势平坦的地形。"
        ' Collapsing TAB_GW to zero size hides it until cmdbp's first click gives it real bounds.
        With TAB_GW
            .Location = New System.Drawing.Point(0, 0)
            .Height = 0
            .Width = 0
        End With
        With COB_WGLX.Items
            .Add("正网格")
            .Add("负网格")
        End With
        ' The stored string is converted implicitly to an index, so the default "0" selects the
        ' first grid type.
        COB_WGLX.SelectedIndex = sGetINI(sinifile, "预定网格", "WGLX", "0")
        With COB_HBL.Items
            .Add("1:200")
            .Add("1:500")
        End With
        ' Index 0 is 1:200 and 1 is 1:500. The stored value chooses the lists loaded into COB_ZWG
        ' and COB_FWG below, and which keys restore their text (keys ending in 500 belong to
        ' 1:500).
        COB_HBL.SelectedIndex = sGetINI(sinifile, "预定网格", "HXBL", "0")
        ' The INI value is reread for each test, and only 0 and 1 are handled.
        If sGetINI(sinifile, "预定网格", "HXBL", "0") = 0 Then
            ' At 1:200 the spans run from 20 to 200 in steps of 10.
            With COB_ZWG.Items
                .Clear()
                .Add("20")
                .Add("30")
                .Add("40")
                .Add("50")
                .Add("60")
                .Add("70")
                .Add("80")
                .Add("90")
                .Add("100")
                .Add("110")
                .Add("120")
                .Add("130")
                .Add("140")
                .Add("150")
                .Add("160")
                .Add("170")
                .Add("180")
                .Add("190")
                .Add("200")
            End With
            ' Restored as text rather than an index, matching WGSZ, which stores COB_ZWG.Text.
            COB_ZWG.Text = sGetINI(sinifile, "预定网格", "TXTZWGLX", "0")
        ElseIf sGetINI(sinifile, "预定网格", "HXBL", "0") = 1 Then
            ' At 1:500 the spans run from 40 to 240 in steps of 20.
            With COB_ZWG.Items
                .Clear()
                .Add("40")
                .Add("60")
                .Add("80")
                .Add("100")
                .Add("120")
                .Add("140")
                .Add("160")
                .Add("180")
                .Add("200")
                .Add("220")
                .Add("240")
            End With
            ' A separate key lets each scale keep its own last choice.
            COB_ZWG.Text = sGetINI(sinifile, "预定网格", "TXTZWGLX500", "0")
        End If

        If sGetINI(sinifile, "预定网格", "HXBL", "0") = 0 Then

            ' Each entry reads as a total, then L and R parts whose sum is the total, for example
            ' "50L20R30" is 20 + 30 = 50. At 1:200 the totals run 20 to 200 in tens, and each side
            ' runs from 10 to total minus 10.
            With COB_FWG.Items
                .Clear()
                .Add("20L10R10")
                .Add("30L10R20")
                .Add("30L20R10")
                .Add("40L10R30")
                .Add("40L20R20")
                .Add("40L30R10")
                .Add("50L10R40")
                .Add("50L20R30")
                .Add("50L30R20")
                .Add("50L40R10")
                .Add("60L10R50")
                .Add("60L20R40")
                .Add("60L30R30")
                .Add("60L40R20")
                .Add("60L50R10")
                .Add("70L10R60")
                .Add("70L20R50")
                .Add("70L30R40")
                .Add("70L40R30")
                .Add("70L50R20")
                .Add("70L60R10")
                .Add("80L10R70")
                .Add("80L20R60")
                .Add("80L30R50")
                .Add("80L40R40")
                .Add("80L50R30")
                .Add("80L60R20")
                .Add("80L70R10")
                .Add("90L10R80")
                .Add("90L20R70")
                .Add("90L30R60")
                .Add("90L40R50")
                .Add("90L50R40")
                .Add("90L60R30")
                .Add("90L70R20")
                .Add("90L80R10")
                .Add("100L10R90")
                .Add("100L20R80")
                .Add("100L30R70")
                .Add("100L40R60")
                .Add("100L50R50")
                .Add("100L60R40")
                .Add("100L70R30")
                .Add("100L80R20")
                .Add("100L90R10")
                .Add("110L10R100")
                .Add("110L20R90")
                .Add("110L30R80")
                .Add("110L40R70")
                .Add("110L50R60")
                .Add("110L60R50")
                .Add("110L70R40")
                .Add("110L80R30")
                .Add("110L90R20")
                .Add("110L100R10")
                .Add("120L10R110")
                .Add("120L20R100")
                .Add("120L30R90")
                .Add("120L40R80")
                .Add("120L50R70")
                .Add("120L60R60")
                .Add("120L70R50")
                .Add("120L80R40")
                .Add("120L90R30")
                .Add("120L100R20")
                .Add("120L110R10")
                .Add("130L10R120")
                .Add("130L20R110")
                .Add("130L30R100")
                .Add("130L40R90")
                .Add("130L50R80")
                .Add("130L60R70")
                .Add("130L70R60")
                .Add("130L80R50")
                .Add("130L90R40")
                .Add("130L100R30")
                .Add("130L110R20")
                .Add("130L120R10")
                .Add("140L10R130")
                .Add("140L20R120")
                .Add("140L30R110")
                .Add("140L40R100")
                .Add("140L50R90")
                .Add("140L60R80")
                .Add("140L70R70")
                .Add("140L80R60")
                .Add("140L90R50")
                .Add("140L100R40")
                .Add("140L110R30")
                .Add("140L120R20")
                .Add("140L130R10")
                .Add("150L10R140")
                .Add("150L20R130")
                .Add("150L30R120")
                .Add("150L40R110")
                .Add("150L50R100")
                .Add("150L60R90")
                .Add("150L70R80")
                .Add("150L80R70")
                .Add("150L90R60")
                .Add("150L100R50")
                .Add("150L110R40")
                .Add("150L120R30")
                .Add("150L130R20")
                .Add("150L140R10")
                .Add("160L10R150")
                .Add("160L20R140")
                .Add("160L30R130")
                .Add("160L40R120")
                .Add("160L50R110")
                .Add("160L60R100")
                .Add("160L70R90")
                .Add("160L80R80")
                .Add("160L90R70")
                .Add("160L100R60")
                .Add("160L110R50")
                .Add("160L120R40")
                .Add("160L130R30")
                .Add("160L140R20")
                .Add("160L150R10")
                .Add("170L10R160")
                .Add("170L20R150")
                .Add("170L30R140")
                .Add("170L40R130")
                .Add("170L50R120")
                .Add("170L60R110")
                .Add("170L70R100")
                .Add("170L80R90")
                .Add("170L90R80")
                .Add("170L100R70")
                .Add("170L110R60")
                .Add("170L120R50")
                .Add("170L130R40")
                .Add("170L140R30")
                .Add("170L150R20")
                .Add("170L160R10")
                .Add("180L10R170")
                .Add("180L20R160")
                .Add("180L30R150")
                .Add("180L40R140")
                .Add("180L50R130")
                .Add("180L60R120")
                .Add("180L70R110")
                .Add("180L80R100")
                .Add("180L90R90")
                .Add("180L100R80")
                .Add("180L110R70")
                .Add("180L120R60")
                .Add("180L130R50")
                .Add("180L140R40")
                .Add("180L150R30")
                .Add("180L160R20")
                .Add("180L170R10")
                .Add("190L10R180")
                .Add("190L20R170")
                .Add("190L30R160")
                .Add("190L40R150")
                .Add("190L50R140")
                .Add("190L60R130")
                .Add("190L70R120")
                .Add("190L80R110")
                .Add("190L90R100")
                .Add("190L100R90")
                .Add("190L110R80")
                .Add("190L120R70")
                .Add("190L130R60")
                .Add("190L140R50")
                .Add("190L150R40")
                .Add("190L160R30")
                .Add("190L170R20")
                .Add("190L180R10")
                .Add("200L10R190")
                .Add("200L20R180")
                .Add("200L30R170")
                .Add("200L40R160")
                .Add("200L50R150")
                .Add("200L60R140")
                .Add("200L70R130")
                .Add("200L80R120")
                .Add("200L90R110")
                .Add("200L100R100")
                .Add("200L110R90")
                .Add("200L120R80")
                .Add("200L130R70")
                .Add("200L140R60")
                .Add("200L150R50")
                .Add("200L160R40")
                .Add("200L170R30")
                .Add("200L180R20")
                .Add("200L190R10")
            End With
            ' Restored from the same key WGSZ writes for scale index 0.
            COB_FWG.Text = sGetINI(sinifile, "预定网格", "TXTFWGLX", "0")
        ElseIf sGetINI(sinifile, "预定网格", "HXBL", "0") = 1 Then
            ' Same pattern for 1:500 in steps of 20, with totals 40 to 200; for example
            ' "100L40R60" has 40 + 60 = 100.
            With COB_FWG.Items
                .Clear()
                .Add("40L20R20")
                .Add("60L20R40")
                .Add("60L40R20")
                .Add("80L20R60")
                .Add("80L40R40")
                .Add("80L60R20")
                .Add("100L20R80")
                .Add("100L40R60")
                .Add("100L60R40")
                .Add("100L80R20")
                .Add("120L20R100")
                .Add("120L40R80")
                .Add("120L60R60")
                .Add("120L80R40")
                .Add("120L100R20")
                .Add("140L20R120")
                .Add("140L40R100")
                .Add("140L60R80")
                .Add("140L80R60")
                .Add("140L100R40")
                .Add("140L120R20")
                .Add("160L20R140")
                .Add("160L40R120")
                .Add("160L60R100")
                .Add("160L80R80")
                .Add("160L100R60")
                .Add("160L120R40")
                .Add("160L140R20")
                .Add("180L20R160")
                .Add("180L40R140")
                .Add("180L60R120")
                .Add("180L80R100")
                .Add("180L100R80")
                .Add("180L120R60")
                .Add("180L140R40")
                .Add("180L160R20")
                .Add("200L20R180")
                .Add("200L40R160")
                .Add("200L60R140")
                .Add("200L80R120")
                .Add("200L100R100")
                .Add("200L120R80")
                .Add("200L140R60")
                .Add("200L160R40")
                .Add("200L180R20")
            End With
            COB_FWG.Text = sGetINI(sinifile, "预定网格", "TXTFWGLX500", "0")
        End If
        ' The split list is enabled at load only when the stored grid type is 1, the second entry;
        ' index 0 leaves it disabled.
        If sGetINI(sinifile, "预定网格", "WGLX", "0") = 1 Then
            COB_FWG.Enabled = True
        Else : COB_FWG.Enabled = False
        End If
        ' The stored string is converted to the control's Decimal Value, so it must lie within
        ' NU_ZMIN's Minimum and Maximum or the setter throws.
        NU_ZMIN.Value = sGetINI(sinifile, "预定网格", "ZXMIN", "0")
        With COB_GC.Items
            .Add("黄海基面")
            .Add("吴淞基面")
        End With
        ' Index 0 is the Yellow Sea (黄海) datum and 1 is the Wusong (吴淞) datum; COB_D_GCZZ uses the
        ' same order.
        COB_GC.SelectedIndex = sGetINI(sinifile, "预定网格", "GCJZ", "0")
        ' The second stored code must equal 38. This check runs after the preset controls are
        ' filled, so failing it leaves only the custom tab unfilled.
        If TestLock(2) <> 38 Then
            MsgBox("软件没有注册!无法运行", vbInformation, "注册")
            Exit Sub
        End If
        ' Each style name also serves as an INI section that holds that style's settings, written
        ' by WGSZ's custom branch.
        With COB_DS.Items
            .Add("定制样式1")
            .Add("定制样式2")
            .Add("定制样式3")
            .Add("定制样式4")
            .Add("定制样式5")
            .Add("定制样式6")
            .Add("定制样式7")
            .Add("定制样式8")
            .Add("定制样式9")
            .Add("定制样式10")
        End With
        ' The last saved style name selects the section that every custom-grid read below comes
        ' from.
        COB_DS.Text = sGetINI(sinifile, "定制网格", "YS", "0")
        ' Indexes 0, 1 and 2 mean 1:100, 1:200 and 1:500; COB_ZXBL uses the same order.
        With COB_DHXBL.Items
            .Add("1：100")
            .Add("1：200")
            .Add("1：500")
        End With
        COB_DHXBL.SelectedIndex = sGetINI(sinifile, COB_DS.Text, "HXBL", "0")
        With COB_ZXBL.Items
            .Add("1：100")
            .Add("1：200")
            .Add("1：500")
        End With
        COB_ZXBL.SelectedIndex = sGetINI(sinifile, COB_DS.Text, "ZXBL", "0")
        ' These ranges are what cmd_WGOK later requires to satisfy MAX greater than MIN before
        ' saving.
        NU_DH_MAX.Value = sGetINI(sinifile, COB_DS.Text, "HX_MAX", "0")
        NU_DH_MIN.Value = sGetINI(sinifile, COB_DS.Text, "HX_MIN", "0")
        NU_DZ_MAX.Value = sGetINI(sinifile, COB_DS.Text, "ZX_MAX", "0")
        NU_DZ_MIN.Value = sGetINI(sinifile, COB_DS.Text, "ZX_MIN", "0")
        With COB_D_GCZZ.Items
            .Add("黄海基面")
            .Add("吴淞基面")
        End With
        COB_D_GCZZ.SelectedIndex = sGetINI(sinifile, COB_DS.Text, "GCJZ", "0")
        ' WGSZ stores colors with ToArgb, so FromArgb restores them including alpha; the default
        ' "0" yields fully transparent black.
        Lbl_C_Color.BackColor = Color.FromArgb(sGetINI(sinifile, COB_DS.Text, "CW_COLOR", "0"))
        Lbl_X_color.BackColor = Color.FromArgb(sGetINI(sinifile, COB_DS.Text, "XW_COLOR", "0"))
        Lbl_B_color.BackColor = Color.FromArgb(sGetINI(sinifile, COB_DS.Text, "BZ_COLOR", "0"))
        ' GPB_WRITE and GPB_js share the same bounds, and both start hidden so they do not cover
        ' the tab area.
        With GPB_WRITE
            .Location = New System.Drawing.Point(24, 40)
            .Height = 408
            .Width = 536
            .Visible = False
        End With
        With GPB_js
            .Location = New System.Drawing.Point(24, 40)
            .Height = 408
            .Width = 536
            .Visible = False
        End With

        ' Horizontal spinner step follows the style's horizontal scale: index 0 (1:100) gives 5, 1
        ' (1:200) gives 10, 2 (1:500) gives 20. The first test reads the section name from the INI
        ' again, while the others use COB_DS.Text.
        If sGetINI(sinifile, sGetINI(sinifile, "定制网格", "YS", "0"), "HXBL", "0") = 0 Then
            Me.NU_DH_MAX.Increment = 5
            Me.NU_DH_MIN.Increment = 5
        ElseIf sGetINI(sinifile, COB_DS.Text, "HXBL", "0") = 1 Then
            Me.NU_DH_MAX.Increment = 10
            Me.NU_DH_MIN.Increment = 10
        ElseIf sGetINI(sinifile, COB_DS.Text, "HXBL", "0") = 2 Then
            Me.NU_DH_MAX.Increment = 20
            Me.NU_DH_MIN.Increment = 20
        End If

        ' Vertical step follows the vertical scale the same way: 1, 2 and 5 for indexes 0, 1 and
        ' 2.
        If sGetINI(sinifile, sGetINI(sinifile, "定制网格", "YS", "0"), "ZXBL", "0") = 0 Then
            Me.NU_DZ_MAX.Increment = 1
            Me.NU_DZ_MIN.Increment = 1
        ElseIf sGetINI(sinifile, COB_DS.Text, "ZXBL", "0") = 1 Then
            Me.NU_DZ_MAX.Increment = 2
            Me.NU_DZ_MIN.Increment = 2
        ElseIf sGetINI(sinifile, COB_DS.Text, "ZXBL", "0") = 2 Then
            Me.NU_DZ_MAX.Increment = 5
            Me.NU_DZ_MIN.Increment = 5
        End If

        ' The date is converted to text with the current culture's format.
        StatusBar_TODAY.Text = Date.Today
        StatusBar_SX.Text = " 【宇飞断面之星V3.0】-示例软件开发组"
    End Sub

    ''' <summary>
    ''' The three action buttons turn blue while hovered and black when the pointer leaves.
    ''' </summary>
    Private Sub cmdbp_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdbp.MouseEnter
        cmdbp.ForeColor = Color.Blue
    End Sub

    Private Sub cmdbp_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdbp.MouseLeave
        cmdbp.ForeColor = Color.Black
    End Sub

    Private Sub CMD_WGOK1_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_WGOK1.MouseEnter
        CMD_WGOK1.ForeColor = Color.Blue
    End Sub

    Private Sub CMD_WGOK1_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_WGOK1.MouseLeave
        CMD_WGOK1.ForeColor = Color.Black
    End Sub

    Private Sub cmd_WGOK_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_WGOK.MouseEnter
        cmd_WGOK.ForeColor = Color.Blue
    End Sub

    Private Sub cmd_WGOK_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_WGOK.MouseLeave
        cmd_WGOK.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' Hides both group boxes and relabels the two save buttons before either revealing the tab
    ''' control or saving.
    ''' </summary>
    Private Sub cmdbp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdbp.Click
        GPB_WRITE.Visible = False
        GPB_js.Visible = False
        CMD_WGOK1.Text = "设置"
        cmd_WGOK.Text = "设置"
        StatusBar_SX.Text = " 定制断面网格属性..."
        ' First click: places TAB_GW at (24, 48) with size 208 by 392, then sets BUT_A so the next
        ' click saves instead.
        If BUT_A = False Then
            With TAB_GW
                .Location = New System.Drawing.Point(24, 48)
                .Height = 392
                .Width = 208
                .Visible = True
            End With
            BUT_A = True
        Else
            ' Later clicks save with the current YD_DZ and then restore the default status text.
            WGSZ()
            StatusBar_SX.Text = " 【宇飞断面之星V3.0】-示例软件开发组"
        End If
    End Sub

    ''' <summary>
    ''' The comparison is strict, so equal bounds are rejected; for example max 50 and min 50 fails,
    ''' while max 55 and min 50 passes.
    ''' </summary>
    Private Sub cmd_WGOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_WGOK.Click
        If Me.NU_DH_MAX.Value <= Me.NU_DH_MIN.Value Then
            MsgBox("横向最大值小于或等于最小值，请检查修改！！！", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, "错误")
            Exit Sub
        End If
        If Me.NU_DZ_MAX.Value <= Me.NU_DZ_MIN.Value Then
            MsgBox("纵向最大值小于或等于最小值，请检查修改！！！", MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, "错误")
            Exit Sub
        End If
        ' False sends WGSZ into the custom-style branch.
        YD_DZ = False
        WGSZ()
    End Sub

    ''' <summary>
    ''' Any attempt to resize snaps the form back to 576 by 536.
    ''' </summary>
    Private Sub frmstart_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Me.Height = 536
        Me.Width = 576
    End Sub

    Private Sub CMD_WGOK1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_WGOK1.Click
        ' True sends WGSZ into the preset branch.
        YD_DZ = True
        WGSZ()
    End Sub

    ''' <summary>
    ''' Saves the shown grid settings to sinifile: the preset tab when YD_DZ is True, otherwise
    ''' the custom style named by COB_DS.
    ''' </summary>
    Private Sub WGSZ()
        If YD_DZ Then
            writeINI(sinifile, "预定网格", "WGLX", COB_WGLX.SelectedIndex)
            writeINI(sinifile, "预定网格", "HXBL", COB_HBL.SelectedIndex)
            ' The scale index chooses the key pair, matching the keys the load handler reads for
            ' each scale, so 1:200 and 1:500 keep separate remembered choices.
            If COB_HBL.SelectedIndex = 0 Then
                writeINI(sinifile, "预定网格", "TXTZWGLX", COB_ZWG.Text)
                writeINI(sinifile, "预定网格", "TXTFWGLX", COB_FWG.Text)
            Else
                writeINI(sinifile, "预定网格", "TXTZWGLX500", COB_ZWG.Text)
                writeINI(sinifile, "预定网格", "TXTFWGLX500", COB_FWG.Text)
            End If
            writeINI(sinifile, "预定网格", "ZXMIN", NU_ZMIN.Value)
            writeINI(sinifile, "预定网格", "GCJZ", COB_GC.SelectedIndex)
        Else
            ' Recording YS first makes the next load read from this style's section; the writes
            ' that follow go to the section named after the style itself.
            writeINI(sinifile, "定制网格", "YS", COB_DS.Text)
            writeINI(sinifile, COB_DS.Text, "HXBL", COB_DHXBL.SelectedIndex)
            writeINI(sinifile, COB_DS.Text, "ZXBL", COB_ZXBL.SelectedIndex)
            writeINI(sinifile, COB_DS.Text, "HX_MAX", NU_DH_MAX.Value)
            writeINI(sinifile, COB_DS.Text, "HX_MIN", NU_DH_MIN.Value)
            writeINI(sinifile, COB_DS.Text, "ZX_MAX", NU_DZ_MAX.Value)
            writeINI(sinifile, COB_DS.Text, "ZX_MIN", NU_DZ_MIN.Value)
            writeINI(sinifile, COB_DS.Text, "GCJZ", COB_D_GCZZ.SelectedIndex)
            ' ToArgb keeps alpha as well, so the round trip through Color.FromArgb at load
            ' restores the exact color.
            writeINI(sinifile, COB_DS.Text, "CW_COLOR", Lbl_C_Color.BackColor.ToArgb)
            writeINI(sinifile, COB_DS.Text, "XW_COLOR", Lbl_X_color.BackColor.ToArgb)
            writeINI(sinifile, COB_DS.Text, "BZ_COLOR", Lbl_B_color.BackColor.ToArgb)
        End If
    End Sub

    '粗网格、细网格、标注颜色的选择
    Private Sub Lbl_color_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Lbl_C_Color.Click, Lbl_X_color.Click, Lbl_B_color.Click
        ' myform3 is shown modally, and only an OK result applies COLOR_ID to whichever label
        ' raised the click. The new color reaches the INI file only when WGSZ's custom branch
        ' runs.
        If myform3.ShowDialog() = DialogResult.OK Then
            CType(sender, Label).BackColor = Color.FromArgb(COLOR_ID)
        End If
    End Sub

#End Region


End Class
