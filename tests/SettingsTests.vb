''' <summary>
''' Checks that the settings pages write dmini.ini: ShowSettings points sinifile at a fresh folder,
''' fills the combo lists and presses cmdbp, each test sets controls and presses a save button, and
''' Ini reads the keys back. Preset grids go under [预定网格]; custom grids go under a section named by
''' the chosen style.
''' </summary>
Public Class SettingsTests
    Inherits GuiTest

    Private Shared Function Ini(section As String, key As String) As String
        ' "missing" marks a key that was never written, which an empty default could not tell
        ' apart from an empty value.
        Return sGetINI(sinifile, section, key, "missing")
    End Function

    ' The main window behind the refused key, with the grid lists filled as Load fills them.
    Private Shared Function ShowSettings(Optional customTab As Boolean = False) As frmstart
        Dim main = ShowMain()
        ' A new folder per test, so no file from an earlier test answers Ini.
        sinifile = NewFolder() & "\dmini.ini"
        main.COB_WGLX.Items.AddRange({"正网格", "负网格"})
        main.COB_HBL.Items.AddRange({"1:200", "1:500"})
        main.COB_GC.Items.AddRange({"黄海基面", "吴淞基面"})
        main.COB_DS.Items.AddRange({"定制样式1", "定制样式2"})
        main.COB_DHXBL.Items.AddRange({"1：100", "1：200", "1：500"})
        main.COB_ZXBL.Items.AddRange({"1：100", "1：200", "1：500"})
        main.COB_D_GCZZ.Items.AddRange({"黄海基面", "吴淞基面"})
        main.cmdbp.PerformClick()
        If customTab Then CType(main.Tab_DWG.Parent, TabControl).SelectedTab = main.Tab_DWG
        Return main
    End Function

    <Fact>
    Public Sub Preset_settings_are_saved_under_the_keys_of_their_scale()
        Dim main As frmstart = Nothing
        Gui.Run(Sub()
                    main = ShowSettings()
                    main.COB_WGLX.SelectedIndex = 1
                    main.COB_HBL.SelectedIndex = 0
                    ' The trailing line break is pasted in on purpose; the save must store the
                    ' text without it.
                    main.COB_FWG.Text = "50L20R30" & vbCrLf
                    main.NU_ZMIN.Value = 3
                    main.COB_GC.SelectedIndex = 1
                    main.CMD_WGOK1.PerformClick()
                End Sub)
        ' Combo choices are stored as indexes: the second grid type is "1", the first scale "0",
        ' the second datum "1". At 1:200 the size goes to TXTFWGLX and the 1:500 key stays
        ' unwritten.
        Assert.Equal({"1", "0", "50L20R30", "3", "1", "missing"},
                     {"WGLX", "HXBL", "TXTFWGLX", "ZXMIN", "GCJZ", "TXTFWGLX500"}.Select(Function(k) Ini("预定网格", k)))
        ' A pasted line break is dropped, so every line of the file is still a section or a key.
        Assert.DoesNotContain("", File.ReadAllLines(sinifile.Replace("\", "/")))
        Gui.Run(Sub()
                    main.COB_HBL.SelectedIndex = 1
                    ' Switching to 1:500 stores the new size under TXTFWGLX500 and leaves the
                    ' 1:200 size as it was, so each scale keeps its own.
                    main.COB_FWG.Text = "100L40R60"
                    main.CMD_WGOK1.PerformClick()
                End Sub)
        Assert.Equal({"1", "100L40R60", "50L20R30"}, {"HXBL", "TXTFWGLX500", "TXTFWGLX"}.Select(Function(k) Ini("预定网格", k)))
        Gui.Run(Sub() main.Close())
    End Sub

    <Fact>
    Public Sub Custom_settings_are_saved_under_the_style_name()
        Dim main As frmstart = Nothing
        Gui.Run(Sub()
                    main = ShowSettings(True)
                    main.COB_DS.Text = "定制样式2"
                    main.COB_DHXBL.SelectedIndex = 1
                    main.COB_ZXBL.SelectedIndex = 0
                    main.NU_DH_MAX.Value = 100
                    main.NU_DZ_MAX.Value = 20
                    main.COB_D_GCZZ.SelectedIndex = 0
                    main.Lbl_C_Color.BackColor = Color.Red
                    main.Lbl_X_color.BackColor = Color.Yellow
                    main.Lbl_B_color.BackColor = Color.Green
                    main.cmd_WGOK.PerformClick()
                End Sub)
        ' The style name is stored as YS under [定制网格], and all the style's keys go into a section
        ' of that same name.
        Assert.Equal("定制样式2", Ini("定制网格", "YS"))
        ' Colours are saved as ARGB integers: Color.Red gives -65536, Yellow -256, Green
        ' -16744448, the values DrawingTests turns into CAD indexes 1, 2 and 3.
        Assert.Equal({"1", "0", "100", "0", "20", "0", "0", "-65536", "-256", "-16744448"},
                     {"HXBL", "ZXBL", "HX_MAX", "HX_MIN", "ZX_MAX", "ZX_MIN", "GCJZ", "CW_COLOR", "XW_COLOR", "BZ_COLOR"}.Select(Function(k) Ini("定制样式2", k)))
        Gui.Run(Sub() main.Close())
    End Sub

    <Fact>
    Public Sub Custom_range_without_a_larger_maximum_is_refused()
        Dim main As frmstart = Nothing
        Gui.Run(Sub()
                    main = ShowSettings(True)
                    main.COB_DS.Text = "定制样式1"
                    ' With the across maximum not raised above the minimum, the save is refused
                    ' before anything is written, so no ini file exists afterwards.
                    main.cmd_WGOK.PerformClick()
                End Sub)
        Assert.Equal("横向最大值小于或等于最小值，请检查修改！！！", Gui.Messages.Last())
        Assert.False(File.Exists(sinifile.Replace("\", "/")))
        Gui.Run(Sub() main.Close())
    End Sub

    <Fact>
    Public Sub Colour_chooser_sets_the_clicked_label()
        Dim main As frmstart = Nothing
        Gui.Run(Sub()
                    main = ShowSettings(True)
                    ' Clicking the label opens the colour chooser; the answer presses its 绿
                    ' button.
                    Raise(main.Lbl_X_color, "OnClick", EventArgs.Empty)
                End Sub, Sub(f) f.Controls.OfType(Of Button).First(Function(b) b.Text = "绿").PerformClick())
        Assert.Equal(-16744448, main.Lbl_X_color.BackColor.ToArgb())
        ' The choice is also kept in COLOR_ID, not only in the label.
        Assert.Equal(-16744448, COLOR_ID)
        Gui.Run(Sub() main.Close())
    End Sub
End Class
