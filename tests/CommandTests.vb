Public Class CommandTests
    Inherits GuiTest

    ' Runs body on a shown main window, with the given answers, and returns what the stand-ins printed.
    Private Shared Function Printed(body As Action(Of frmstart), ParamArray answers() As Action(Of Form)) As String
        Dim main As frmstart = Nothing
        Dim output As New StringWriter
        ' The real console is kept so it is put back even when body throws; otherwise later tests
        ' would print into this test's writer.
        Dim console = System.Console.Out
        Gui.Run(Sub()
                    main = ShowMain()
                    System.Console.SetOut(output)
                    Try
                        body(main)
                    Finally
                        System.Console.SetOut(console)
                    End Try
                End Sub, answers)
        ' Every Gui.Run starts a fresh message list, so the run that closes the window would wipe
        ' the body's messages; they are kept here and put back for the caller.
        Dim messages = Gui.Messages
        ' The exit test leaves the window disposed, and closing it again is skipped.
        If Not main.IsDisposed Then Gui.Run(Sub() main.Close())
        Gui.Messages = messages
        ' Line ends become LF so expected texts can be written with vbLf alone.
        Return output.ToString().Replace(vbCrLf, vbLf)
    End Function

    <Fact>
    Public Sub CAD_start_from_menu_and_toolbar_loads_and_runs_the_section_menu_macro()
        Dim expected = "AutoCAD: Visible True" & vbLf & "AutoCAD: LoadDVB " & New AutoCAD.AcadApplication().Path & "\VBA\VBA_DMST.dvb" & vbLf &
                       "AutoCAD: SendCommand <Esc><Esc>" & vbLf & "AutoCAD: RunMacro DM_CD.add_Menu" & vbLf
        Assert.Equal(expected, Printed(Sub(m) m.Menu_CAD.PerformClick()))
        Assert.Equal(expected, Printed(Sub(m) ClickToolButton(m, m.toolbar_draw)))
    End Sub

    <Fact>
    Public Sub Excel_import_writes_the_chosen_file_one_value_a_cell()
        Dim file = Path.Combine(NewFolder(), "K1.dm")
        System.IO.File.WriteAllText(file, "100,1.5" & vbCrLf & "1.2" & vbCrLf)
        ' The answers meet three windows in turn: the import window, its file dialog, then the
        ' import window again, which is top once more and differs from the last one answered.
        ' BeginInvoke posts the file click so this answer returns first and the file dialog is met
        ' as a new window.
        Dim output = Printed(Sub(m) ClickToolButton(m, m.ToolBar_EXCEL),
                             Sub(f) f.BeginInvoke(New Action(AddressOf myform5.CMD_FILE.PerformClick)),
                             PickFile(myform5.OpenFileDialog_dm, file),
                             Sub(f)
                                 myform5.CMD_EXCEL.PerformClick()
                                 f.Close()
                             End Sub)
        ' The file's lines "100,1.5" and "1.2" become rows 1 and 2, split at commas into columns,
        ' and Excel is shown only after every cell is set.
        Assert.Equal("Excel: cell(1,1) = 100" & vbLf & "Excel: cell(1,2) = 1.5" & vbLf & "Excel: cell(2,1) = 1.2" & vbLf & "Excel: Visible True" & vbLf, output)
    End Sub

    <Fact>
    Public Sub Excel_import_without_a_chosen_file_does_nothing()
        Dim output = Printed(Sub(m) m.MUN_SJ_EXCEL.PerformClick(),
                             Sub(f) f.BeginInvoke(New Action(AddressOf myform5.CMD_FILE.PerformClick)),
                             CancelFile(myform5.OpenFileDialog_dm),
                             Sub(f)
                                 myform5.CMD_EXCEL.PerformClick()
                                 f.Close()
                             End Sub)
        ' With the file dialog cancelled, the export click neither sets a cell nor shows Excel.
        Assert.Equal("", output)
    End Sub

    <Fact>
    Public Sub Help_shows_the_commands_and_their_files()
        Printed(Sub(m) m.MenuItem20.PerformClick())
        Assert.Contains("断面数据排序", Gui.Messages.Last())
        Assert.Contains("SJCG", Gui.Messages.Last())
    End Sub

    <Fact>
    Public Sub Registration_tells_the_refused_key()
        Printed(Sub(m) ClickToolButton(m, m.ToolBar_ZC))
        Assert.Equal("软件没有注册!", Gui.Messages.Last())
    End Sub

    <Fact>
    Public Sub About_shows_the_title_and_version()
        Dim shown As String = Nothing
        Printed(Sub(m) m.Men_HELP_about.PerformClick(),
                Sub(f)
                    shown = DirectCast(f, Frmabout).Lbl_about.Text
                    DirectCast(f, Frmabout).CMD_OK.PerformClick()
                End Sub)
        Assert.Equal("宇飞断面之星3.0", shown)
    End Sub

    <Fact>
    Public Sub Exit_closes_the_main_window()
        Dim main As frmstart = Nothing
        Printed(Sub(m)
                    main = m
                    ClickToolButton(m, m.ToolBar_EXIT)
                End Sub)
        Assert.True(main.IsDisposed)
    End Sub
End Class
