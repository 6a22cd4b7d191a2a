Imports AutoCAD

Public Class DrawingTests
    Inherits GuiTest

    ' Writes K1..Kn.TXT as 断面数据计算 does, chained K1 > K2 > ... > END; section k starts at elevation k + 1.
    Private Shared Function SectionFolder(count As Integer) As String
        ' Each file holds its name, the next section's name and two "distance,elevation" points;
        ' K3, for example, gets 0.0,4.00 and 10.0,2.00, so every section's left end differs and
        ' the drawings can be told apart.
        Dim folder = Path.Combine(NewFolder(), "SJCG")
        Directory.CreateDirectory(folder)
        For k = 1 To count
            Dim nextName = If(k = count, "END", "K" & (k + 1))
            File.WriteAllText(Path.Combine(folder, "K" & k & ".TXT"), String.Join(vbCrLf, "K" & k, nextName, "0.0," & (k + 1) & ".00", "10.0,2.00") & vbCrLf)
        Next
        ' sinifile names the settings file the program reads; it points into this folder before
        ' anything is drawn.
        sinifile = folder & "\dmini.ini"
        Return folder
    End Function

    ' Runs a drawing command from its menu item with K1.TXT picked; returns what the CAD stand-in printed.
    Private Shared Function Draw(folder As String, settings As String, command As Func(Of frmstart, MenuItem)) As String
        ' Settings are written fresh for each draw, so one test's grid choice never carries into
        ' the next.
        File.WriteAllText(Path.Combine(folder, "dmini.ini"), settings)
        Dim main As frmstart = Nothing
        Dim output As New StringWriter
        Dim console = System.Console.Out
        ' The answer wraps PickFile in a lambda because main is still Nothing when Run is called;
        ' it is only read once the file dialog opens, after ShowMain.
        Gui.Run(Sub()
                    main = ShowMain()
                    ' Set after ShowMain, so whatever the window's start does with sinifile, the
                    ' command reads the file just written.
                    sinifile = folder & "\dmini.ini"
                    System.Console.SetOut(output)
                    Try
                        command(main).PerformClick()
                    Finally
                        System.Console.SetOut(console)
                    End Try
                End Sub, Sub(f) PickFile(main.OpenFileDialog_px, Path.Combine(folder, "K1.TXT"))(f))
        Gui.Run(Sub() main.Close())
        Return output.ToString()
    End Function

    Private Shared Function Entities() As List(Of AcadEntity)
        Dim space = acadApp.ActiveDocument.ModelSpace
        ' Items are read by index, so the list keeps the order in which the command drew them.
        Return Enumerable.Range(0, space.Count).Select(Function(n) space.Item(n)).ToList()
    End Function

    Private Shared Function Section(name As String) As Double()
        ' Section lines are the 0.1-wide polylines on the 原始断面 layer; the nth is paired with the
        ' nth "断面号:" label, which holds while each section's line and label are drawn in the same
        ' order.
        Dim lines = Entities().OfType(Of AcadLWPolyline).Where(Function(p) p.Layer = "原始断面" AndAlso p.ConstantWidth = 0.1).ToList()
        Dim label = Entities().OfType(Of AcadText).Select(Function(t) t.TextString).Where(Function(t) t.StartsWith("断面号:")).ToList()
        Return lines(label.IndexOf("断面号:" & name)).Coordinates
    End Function

    Private Shared Function TextAt(text As String) As Double()
        ' First throws when no text matches, so a missing label fails the test instead of giving a
        ' default point.
        Return Entities().OfType(Of AcadText).First(Function(t) t.TextString = text).InsertionPoint
    End Function

    <Fact>
    Public Sub Preset_grid_draws_each_chained_section_in_its_slot()
        Dim folder = SectionFolder(7)
        Dim output = Draw(folder, "[预定网格]" & vbLf & "WGLX=0" & vbLf & "HXBL=0" & vbLf & "TXTZWGLX=100" & vbLf & "ZXMIN=0" & vbLf & "GCJZ=0" & vbLf, Function(m) m.Menu_YDWG)
        Dim grid = "C:\Program Files\AutoCAD 2004\MAP\DMWG\+DMWG\H200_Z100\DMWG100.DWG"
        ' Worked: K1 to K6 fill the first column, each slot 25 lower, so K6 sits at 5 × -25 =
        ' -125; K7 opens a second column 110 to the right.
        Assert.Contains("add BlockReference " & grid & " at (0,0)", output)
        Assert.Contains("add BlockReference " & grid & " at (0,-125)", output)
        Assert.Contains("add BlockReference " & grid & " at (110,0)", output)
        Assert.Equal({"断面号:K1", "断面号:K2", "断面号:K3", "断面号:K4", "断面号:K5", "断面号:K6", "断面号:K7"},
                     Entities().OfType(Of AcadText).Select(Function(t) t.TextString).Where(Function(t) t.StartsWith("断面号")))
        ' The grid's numbers 0 to 9 and the scale and datum labels are the first 18 texts, drawn
        ' before any section label.
        Assert.Equal(Enumerable.Range(0, 10).Select(Function(n) CStr(n)).Concat({"比例尺1:100", "高", "程", "(米)", "黄", "海", "基", "面"}),
                     Entities().OfType(Of AcadText).Take(18).Select(Function(t) t.TextString))
        ' Elevations are doubled at this setting: K1's level 2 lands at y 4, and K6's ends 7 and 2
        ' at 14 and 4, less 125 for its slot.
        Assert.Equal({0.0, 4.0, 10.0, 4.0}, Section("K1"))
        Assert.Equal({0.0, 14 - 125.0, 10.0, 4 - 125.0}, Section("K6"))
        Assert.Equal({110.0, 16.0, 120.0, 4.0}, Section("K7"))
        Assert.Equal({48.0, 20.5, 0}, TextAt("断面号:K1"))
        ' After drawing, the section menu macro is loaded as in the CAD start command, and CAD is
        ' left visible.
        Assert.Contains("LoadDVB " & acadApp.Path & "\VBA\VBA_DMST.dvb" & vbLf & "AutoCAD: SendCommand <Esc><Esc>" & vbLf & "AutoCAD: RunMacro DM_CD.add_Menu", output.Replace(vbCrLf, vbLf))
        Assert.True(acadApp.Visible)
    End Sub

    <Fact>
    Public Sub Preset_negative_grid_at_1_500_reads_the_1_500_size()
        Dim folder = SectionFolder(1)
        ' WGLX=1 asks for the negative grid and HXBL=1 for 1:500, so the size is read from
        ' TXTFWGLX500; its L40 and R60 parts each name a block file, both placed at y 6.
        Dim output = Draw(folder, "[预定网格]" & vbLf & "WGLX=1" & vbLf & "HXBL=1" & vbLf & "TXTFWGLX500=100L40R60" & vbLf & "ZXMIN=3" & vbLf & "GCJZ=1" & vbLf, Function(m) m.Menu_YDWG)
        Dim grid = "C:\Program Files\AutoCAD 2004\MAP\DMWG\-DMWG\H500_Z100\"
        Assert.Contains("add BlockReference " & grid & "L40.DWG at (0,6)", output)
        Assert.Contains("add BlockReference " & grid & "R60.DWG at (0,6)", output)
        Assert.Equal({-16.7, 6.0, 0}, TextAt("3"))
        ' At 1:500 the 10 m section is drawn 4 units wide instead of 10, while level 2 still lands
        ' at y 4.
        Assert.Equal({0.0, 4.0, 4.0, 4.0}, Section("K1"))
        Assert.Equal({2.0, 3.0, 0}, TextAt("起点距(米)"))
    End Sub

    <Fact>
    Public Sub Custom_grid_draws_grid_and_sections_six_to_a_column()
        Dim folder = SectionFolder(7)
        Dim output = Draw(folder, "[定制网格]" & vbLf & "YS=定制样式1" & vbLf & "[定制样式1]" & vbLf & "HXBL=1" & vbLf & "ZXBL=1" & vbLf &
                          "HX_MIN=0" & vbLf & "HX_MAX=100" & vbLf & "ZX_MIN=0" & vbLf & "ZX_MAX=20" & vbLf & "GCJZ=0" & vbLf &
                          "CW_COLOR=-65536" & vbLf & "XW_COLOR=-256" & vbLf & "BZ_COLOR=-16744448" & vbLf, Function(m) m.Menu_DZWG)
        ' Colours saved as ARGB numbers come back as CAD colour indexes: -65536 gives 1, -256
        ' gives 2, -16744448 gives 3; the section layer, given no colour here, gets 4.
        Dim layers = acadApp.ActiveDocument.Layers.Cast(Of AcadLayer).ToDictionary(Function(l) l.Name, Function(l) CInt(l.color))
        Assert.Equal(1, layers("粗网格"))
        Assert.Equal(2, layers("细网格"))
        Assert.Equal(3, layers("标注"))
        Assert.Equal(4, layers("原始断面"))
        Dim frame = Entities().OfType(Of AcadLWPolyline).First(Function(p) p.ConstantWidth = 0.05)
        ' The frame spans HX_MIN 0 to HX_MAX 100 across and ZX_MIN 0 to ZX_MAX 20 up, one unit
        ' more below and above, so y runs from -1 to 21.
        Assert.Equal({0.0, -1, 100, -1, 100, 21, 0, 21, 0, -1}, frame.Coordinates)
        Assert.Equal("粗网格", frame.Layer)
        Dim texts = Entities().OfType(Of AcadText).Select(Function(t) t.TextString).ToList()
        Assert.Contains("比例尺1:200", texts)
        Assert.Contains("比例尺 1:200", texts)
        Assert.Contains("起点距(米)", texts)
        Assert.Equal({0.0, 2.0, 10.0, 2.0}, Section("K1"))
        ' Custom slots are 27 apart instead of 25: K6 sits at 5 × -27 = -135, and at this vertical
        ' scale elevations are drawn one for one.
        Assert.Equal({0.0, 7 - 135.0, 10.0, 2 - 135.0}, Section("K6"))
        Assert.Equal({110.0, 8.0, 120.0, 2.0}, Section("K7"))
        ' Each label stands 48 right of its slot and 22 above it: K6 at (48, -135 + 22), K7 at
        ' (110 + 48, 22).
        Assert.Equal({48.0, -113.0, 0}, TextAt("断面号:K6"))
        Assert.Equal({158.0, 22.0, 0}, TextAt("断面号:K7"))
        Assert.Contains("RunMacro DM_CD.add_Menu", output)
    End Sub

    <Fact>
    Public Sub Custom_grid_at_1_500_vertical_scales_the_section_as_the_grid()
        Dim folder = SectionFolder(1)
        Draw(folder, "[定制网格]" & vbLf & "YS=定制样式1" & vbLf & "[定制样式1]" & vbLf & "HXBL=1" & vbLf & "ZXBL=2" & vbLf &
             "HX_MIN=0" & vbLf & "HX_MAX=100" & vbLf & "ZX_MIN=0" & vbLf & "ZX_MAX=20" & vbLf & "GCJZ=0" & vbLf, Function(m) m.Menu_DZWG)
        ' ZXBL=2 is 1:500 vertically, so level 2 is drawn at 2 × 2 / 5 = 0.8, the factor the
        ' grid's height uses.
        Assert.Equal({0.0, 0.8, 10.0, 0.8}, Section("K1"))
    End Sub

    <Fact>
    Public Sub Cancelled_file_dialog_draws_nothing()
        Dim main As frmstart = Nothing
        ' acadApp is cleared so the check below shows that cancelling never starts CAD.
        acadApp = Nothing
        Gui.Run(Sub()
                    main = ShowMain()
                    ' The status text is changed first so the check below proves the command puts
                    ' the title back.
                    main.StatusBar_SX.Text = "x"
                    ClickToolButton(main, main.ToolBar_DM2)
                End Sub, Sub(f) CancelFile(main.OpenFileDialog_px)(f))
        Assert.Null(acadApp)
        Assert.Equal(" 【宇飞断面之星V3.0】-常州宇飞科技电脑工作室", main.StatusBar_SX.Text)
        Gui.Run(Sub() main.Close())
    End Sub

    <Fact>
    Public Sub Custom_grid_frame_at_each_scale_code()
        sinifile = NewFolder() & "\dmini.ini"
        ' For a 10 m range the frame is 20 units wide at code 1, 10 at code 2 and 4 at code 5,
        ' that is 20 divided by the code.
        For Each scale In {New With {.Code = 1, .Units = 20.0}, New With {.Code = 2, .Units = 10.0}, New With {.Code = 5, .Units = 4.0}}
            acadApp = New AcadApplication
            acadDoc = acadApp.ActiveDocument
            DRAW_WG(0, 10, 0, 10, scale.Code, scale.Code, "黄海", 1, 1)
            Dim frame = Entities().OfType(Of AcadLWPolyline).First()
            Assert.Equal({0.0, -1, scale.Units, -1, scale.Units, scale.Units + 1, 0, scale.Units + 1, 0, -1}, frame.Coordinates)
            Dim texts = Entities().OfType(Of AcadText).Select(Function(t) t.TextString).ToList()
            Assert.Contains("比例尺 1:" & scale.Code & "00", texts)
            Assert.Contains("比例尺1:" & scale.Code & "00", texts)
        Next
    End Sub

    <Fact>
    Public Sub Negative_grid_size_splits_into_left_and_right()
        Assert.Equal(50, fjxy("50L20R30", 1))
        Assert.Equal(10, fjxy("50L20R30", 2))
        Assert.Equal("L20", fjxyLR("50L20R30", 1))
        Assert.Equal("R30", fjxyLR("50L20R30", 2))
    End Sub

    <Fact>
    Public Sub Colour_table_gives_CAD_colour_indexes()
        ' Each listed ARGB value maps to one CAD index; a value not in the table, such as 12345,
        ' gives 0.
        Assert.Equal({1, 2, 3, 4, 5, 6, 7, 253, 251, 0},
                     {-65536, -256, -16744448, -16711681, -16776961, -65281, -1, -5395027, -10790053, 12345}.Select(Function(c) GETCAD_COLOR(c)))
    End Sub
End Class
