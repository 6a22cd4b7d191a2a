''' <summary>
''' Checks the two data steps: sorting turns each .dm file in the picked file's folder into a .ddm,
''' and computing turns .ddm files into chained elevation files under SJCG. Sort and Compute open
''' the main window and run the command with the given file picked in OpenFileDialog_px; the tests
''' then read the written files and the last message box.
''' </summary>
Public Class SortAndComputeTests
    Inherits GuiTest

    Private Shared Function Lines(ParamArray text() As String) As String
        ' The trailing CRLF ends the last line as the entry window writes it.
        Return String.Join(vbCrLf, text) & vbCrLf
    End Function

    Private Shared Function Sort(folder As String, pick As String) As String
        Dim main As frmstart = Nothing
        Gui.Run(Sub()
                    main = ShowMain()
                    main.MUN_SJ_PX.PerformClick()
                End Sub, Sub(f) PickFile(main.OpenFileDialog_px, Path.Combine(folder, pick))(f))
        Dim message = Gui.Messages.Last()
        Gui.Run(Sub() main.Close())
        Return message
    End Function

    <Fact>
    Public Sub Sort_writes_ddm_beside_each_dm_with_underwater_offset_and_pairs_kept()
        Dim folder = NewFolder()
        ' Worked: starred lines get the header's second line added, so *20,0.5 gives 20.00,1.700
        ' and *10,0.8 gives 10.00,2.000; that second line, 1.2, is dropped and points sort by
        ' distance.
        File.WriteAllText(Path.Combine(folder, "K1.dm"), Lines("100,1.5", "1.2", "*20,0.5", "0,1.1", "*10,0.8", "5,2.3"))
        ' K2 is sorted too although only K1 was picked.
        File.WriteAllText(Path.Combine(folder, "K2.dm"), Lines("50,1", "0.5", "10,1.0", "5,2.0", "10,3.0"))
        Assert.Equal("数据排序结束!", Sort(folder, "K1.dm"))
        Assert.Equal({"100,1.5", "0.00,1.100", "5.00,2.300", "10.00,2.000", "20.00,1.700"},
                     File.ReadAllLines(Path.Combine(folder, "K1.ddm")))
        ' Equal distances keep their own readings, in the order they were measured.
        Assert.Equal({"50,1", "5.00,2.000", "10.00,1.000", "10.00,3.000"},
                     File.ReadAllLines(Path.Combine(folder, "K2.ddm")))
    End Sub

    <Fact>
    Public Sub Sort_of_a_bad_line_names_the_file_and_line()
        Dim folder = NewFolder()
        Dim bad = Path.Combine(folder, "K9.dm")
        File.WriteAllText(bad, Lines("100,1.5", "1.2", "0,1.1", "7"))
        Assert.Equal(bad & "文件数据出现错误！大约在4行", Sort(folder, "K9.dm"))
    End Sub

    Private Shared Function Compute(folder As String, pick As String, ByRef listed As String()) As frmstart
        Dim main As frmstart = Nothing
        ' A VB lambda cannot use a ByRef parameter, so the names go through this local and are
        ' copied to listed after the run.
        Dim names As String() = Nothing
        Gui.Run(Sub()
                    main = ShowMain()
                    ClickToolButton(main, main.ToolBar_JS)
                    main.cmd_find.PerformClick()
                    names = main.lstfile.Items.Cast(Of String).ToArray()
                    main.cmd_dmjs.PerformClick()
                End Sub, Sub(f) PickFile(main.OpenFileDialog_px, Path.Combine(folder, pick))(f))
        listed = names
        Return main
    End Function

    <Fact>
    Public Sub Compute_writes_chained_elevation_files_into_SJCG()
        Dim folder = NewFolder()
        File.WriteAllText(Path.Combine(folder, "K1.ddm"), Lines("100,1.5", "0.00,1.100", "5.00,2.300"))
        File.WriteAllText(Path.Combine(folder, "K2.ddm"), Lines("50,1", "0.00,0.500", "10.00,3.000"))
        Dim listed As String() = Nothing
        Dim main = Compute(folder, "K1.ddm", listed)
        Assert.Equal({"K1.ddm", "K2.ddm"}, listed)
        ' Worked: each elevation is the header level plus its first reading less the point's
        ' reading, 100 + 1.5 - 1.1 = 100.40 and 100 + 1.5 - 2.3 = 99.20; the second line names the
        ' next file, END for the last.
        Assert.Equal({"K1", "K2", "0.0,100.40", "5.0,99.20"}, File.ReadAllLines(Path.Combine(folder, "SJCG", "K1.TXT")))
        Assert.Equal({"K2", "END", "0.0,50.50", "10.0,48.00"}, File.ReadAllLines(Path.Combine(folder, "SJCG", "K2.TXT")))
        Assert.Contains("K1.TXT为CAD成图的起始断面", Gui.Messages.Last())
        Assert.Contains("K2.TXT为CAD成图的终点断面", Gui.Messages.Last())
        ' After a successful computation the file list and the path label are reset.
        Assert.Equal(0, main.lstfile.Items.Count)
        Assert.Equal("NO PATH!", main.lbljspath.Text)
        Gui.Run(Sub() main.Close())
    End Sub

    <Fact>
    Public Sub Compute_of_a_bad_file_names_it_and_clears_the_list()
        Dim folder = NewFolder()
        ' A header line with no reading fails the computation, and the message names the file.
        File.WriteAllText(Path.Combine(folder, "X1.ddm"), Lines("100"))
        Dim listed As String() = Nothing
        Dim main = Compute(folder, "X1.ddm", listed)
        Assert.Equal("程序出现的错误(大约在X1.ddm文件中),请检查！！！", Gui.Messages.Last())
        Assert.Equal(0, main.lstfile.Items.Count)
        ' The compute button is disabled so it cannot run on the cleared list.
        Assert.False(main.cmd_dmjs.Enabled)
        Gui.Run(Sub() main.Close())
        ' A file named SJCG leaves no room for the output folder, so no writer is ever opened.
        folder = NewFolder()
        File.WriteAllText(Path.Combine(folder, "X1.ddm"), Lines("100,1", "0.00,1.000"))
        File.WriteAllText(Path.Combine(folder, "SJCG"), "")
        main = Compute(folder, "X1.ddm", listed)
        Assert.Equal("程序出现的错误(大约在X1.ddm文件中),请检查！！！", Gui.Messages.Last())
        Assert.Equal("NO PATH!", main.lbljspath.Text)
        Gui.Run(Sub() main.Close())
    End Sub
End Class
