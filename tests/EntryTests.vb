''' <summary>
''' Checks typing a section into the main window and saving it: TypeStation fills the header boxes
''' and two stations, pressing Enter in each, and CMD_next writes the assembled text to a .dm file
''' named after the section. The first save asks for a folder through frmpath, answered by the
''' second action; later saves reuse that folder without asking.
''' </summary>
Public Class EntryTests
    Inherits GuiTest

    Private Shared Sub TypeStation(main As frmstart, section As String)
        TypeLine(main.TXTDMH, section)
        TypeLine(main.TXThs_gc, "100")
        TypeLine(main.TXThs_ds, "1.5")
        TypeLine(main.TXTsm_ds, "1.2")
        TypeLine(main.TXT_qdj, "0")
        TypeLine(main.TXT_ds, "1.1")
        ' The distance and reading boxes are reused for the second station; each Enter adds one
        ' line to the entry text.
        TypeLine(main.TXT_qdj, "5")
        TypeLine(main.TXT_ds, "2.3")
    End Sub

    <Fact>
    Public Sub Entry_saves_each_section_into_the_folder_asked_for_once()
        Dim folder = NewFolder()
        Dim main As frmstart = Nothing
        Dim shown As String = Nothing
        Gui.Run(Sub()
                    main = ShowMain()
                    main.MUN_TXT_WRITE.PerformClick()
                    main.RDB_ds.PerformClick()
                    main.RDB_sx.PerformClick()
                    TypeStation(main, "1")
                    shown = main.txtall.Text
                    main.CMD_next.PerformClick()
                End Sub,
                Sub(f)
                    Dim dialog = DirectCast(f, frmpath)
                    dialog.TXT_PATH.Text = folder
                    dialog.CMD_OK.PerformClick()
                End Sub)
        ' With RDB_sx chosen each station line gets a leading "*"; choosing RDB_ld for section 2
        ' drops it, as the K2.dm check shows.
        Assert.Equal("100,1.5" & vbCrLf & "1.2" & vbCrLf & "*0,1.1" & vbCrLf & "*5,2.3" & vbCrLf, shown)
        Assert.Equal(shown, File.ReadAllText(Path.Combine(folder, "K1.dm"), System.Text.Encoding.Default))
        Assert.Equal("", main.txtall.Text)
        Assert.Equal("", main.TXTDMH.Text)

        ' The next section goes into the same folder without asking; an empty entry saves nothing.
        Gui.Run(Sub()
                    main.RDB_ld.PerformClick()
                    TypeStation(main, "2")
                    main.CMD_next.PerformClick()
                    ' The second CMD_next finds the entry empty and writes no third file, which
                    ' the count of 2 confirms.
                    main.CMD_next.PerformClick()
                End Sub)
        ' No message and no unexpected window: the folder is not asked for again.
        Assert.Empty(Gui.Messages)
        Assert.StartsWith("100,1.5" & vbCrLf & "1.2" & vbCrLf & "0,1.1", File.ReadAllText(Path.Combine(folder, "K2.dm")))
        Assert.Equal(2, Directory.GetFiles(folder).Length)
        Gui.Run(Sub() main.Close())
    End Sub

    <Fact>
    Public Sub Entry_cancelled_in_the_folder_dialog_saves_nothing_and_rewrite_clears()
        Dim main As frmstart = Nothing
        Gui.Run(Sub()
                    main = ShowMain()
                    ClickToolButton(main, main.tool_write)
                    main.RDB_ds.PerformClick()
                    TypeStation(main, "3")
                    main.CMD_next.PerformClick()
                End Sub,
                Sub(f) DirectCast(f, frmpath).CMD_CANCEL.PerformClick())
        ' Cancelling leaves no folder, so the text stays on screen unsaved.
        Assert.Equal("NO SAVE PATH!", main.lblPATH.Text)
        Assert.NotEqual("", main.txtall.Text)
        Gui.Run(Sub() main.CMD_write.PerformClick())
        ' CMD_write starts over, clearing the entry text and the header boxes.
        Assert.Equal("", main.txtall.Text)
        Assert.Equal("", main.TXThs_gc.Text)
        Gui.Run(Sub() main.Close())
    End Sub
End Class
