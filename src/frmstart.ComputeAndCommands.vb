' Batch-computes section result files and dispatches the main form's commands. The compute button
' reads each file listed in lstfile from the folder in lbljspath and writes a converted TXT into
' an SJCG subfolder, with prb_jd showing progress. Afterwards the form is reset, whether the batch
' succeeds or fails. Most menu items and every toolbar button pass a command string to subTOOL, so
' a toolbar button's tooltip must exactly match a Case label to do anything. The scale combo boxes
' set the step of their paired numeric bounds, and CAD_RUN attaches to or starts AutoCAD and runs
' its menu macro.
Imports System.IO

Partial Public Class frmstart
    Inherits System.Windows.Forms.Form
#Region " Windows 窗体设计器生成的代码 "

    ''' <summary>
    ''' Shown only while the batch runs; its Maximum is the file count, so the bar fills exactly on
    ''' the last file.
    ''' </summary>
    Friend WithEvents prb_jd As System.Windows.Forms.ProgressBar
#End Region


    Private Sub cmd_dmjs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_dmjs.Click
        Dim I As Integer
        Dim fil As DirectoryInfo
        Dim sr1 As StreamReader
        Dim sw1 As StreamWriter
        Dim filename1, filename2, msg As String
        Dim LCysj(1) As Double
        Dim ly, lxa, lxb, lymi As Double
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try
            prb_jd.Minimum = 0
            ' Value is set to I + 1 below, so the range 0..Count lets the final file reach Maximum
            ' without going out of range.
            prb_jd.Maximum = lstfile.Items.Count
            prb_jd.Visible = True
            For I = 0 To lstfile.Items.Count - 1
                prb_jd.Value = I + 1
                filename1 = lbljspath.Text & lstfile.Items(I)
                sr1 = New StreamReader(filename1, System.Text.Encoding.Default)
                fil = Directory.CreateDirectory(lbljspath.Text & "SJCG\")
                ' Dropping the last four characters assumes a dot plus a three-letter extension. A
                ' name shorter than four characters makes Left throw, which lands in the Catch.
                filename2 = lbljspath.Text & "SJCG\" & Strings.Left(lstfile.Items(I), Len(lstfile.Items(I)) - 4) & ".TXT"
                sw1 = New StreamWriter(filename2, False, System.Text.Encoding.Default)
                ' The output header is two names: this section's and the next one's, or "END"
                ' after the last file. This chains the sections together in list order.
                If I <> (lstfile.Items.Count - 1) Then
                    sw1.WriteLine(Strings.Left(lstfile.Items(I), Len(lstfile.Items(I)) - 4))
                    sw1.WriteLine(Strings.Left(lstfile.Items(I + 1), Len(lstfile.Items(I + 1)) - 4))
                Else
                    sw1.WriteLine(Strings.Left(lstfile.Items(I), Len(lstfile.Items(I)) - 4))
                    sw1.WriteLine("END")
                End If
                ' The first input line gives two reference values. The first sjzh result becomes
                ' lxb and the second becomes lxa; the trailing comma is appended before parsing.
                xyzsj = sr1.ReadLine
                xyzsj = xyzsj & ","
                sjzh()
                lxb = xsj
                sjzh()
                lxa = xsj
                xyzsj = sr1.ReadLine
                xyzsj = xyzsj & ","
                sjzh()
                LCysj(0) = xsj
                sjzh()
                ' Each output elevation is lxb + (lxa - x), where x is the line's second value.
                ' For example, lxb=100, lxa=5 and x=1.2 give 103.80.
                lymi = lxb + (lxa - xsj)
                ' The distance is written to one decimal place and the elevation to two, for
                ' example "12.0,103.80".
                sw1.WriteLine(Format(LCysj(0), "0.0") & "," & Format(lymi, "0.00"))
                Do
                    xyzsj = sr1.ReadLine
                    ' Comparing with vbNullString is true both at end of file and on an empty
                    ' line, so a blank line ends reading for that file.
                    If xyzsj = vbNullString Then Exit Do
                    xyzsj = xyzsj & ","
                    sjzh()

                    LCysj(1) = xsj
                    ly = LCysj(1)
                    sjzh()
                    lymi = lxb + (lxa - xsj)
                    sw1.WriteLine(Format(ly, "0.0") & "," & Format(lymi, "0.00"))
                Loop
                sr1.Close()
                sw1.Close()

            Next
            sr1.Close()
            sw1.Close()
            System.Windows.Forms.Cursor.Current = Cursors.Default
            prb_jd.Visible = False
            ' Left(..., Len - 3) keeps the dot and swaps the extension for "TXT". This names the
            ' first and last listed files as the start and end sections for drawing.
            msg = Strings.Left(lstfile.Items(0), Len(lstfile.Items(0)) - 3) & "TXT为CAD成图的起始断面，" & vbCrLf & _
            Strings.Left(lstfile.Items(lstfile.Items.Count - 1), Len(lstfile.Items(lstfile.Items.Count - 1)) - 3) & _
            "TXT为CAD成图的终点断面。"
            msg = msg & vbCrLf & "成果路径：" & lbljspath.Text & "SJCG\"
            MsgBox(msg, MsgBoxStyle.Information, "提示")
            cmd_dmjs.Enabled = False
            lstfile.Items.Clear()
            lbljspath.Text = "NO PATH!"
        Catch ex As Exception
            msg = "程序出现的错误(大约在" & lstfile.Items(I) & "文件中),请检查！！！"
            MsgBox(msg, MsgBoxStyle.Critical, "错误")
            ' Either stream may still be open or never created; the Nothing checks avoid calling
            ' Close on a missing object.
            If Not sr1 Is Nothing Then sr1.Close()
            If Not sw1 Is Nothing Then sw1.Close()
            System.Windows.Forms.Cursor.Current = Cursors.Default
            prb_jd.Visible = False
            cmd_dmjs.Enabled = False
            lstfile.Items.Clear()
            lbljspath.Text = "NO PATH!"
        End Try
    End Sub

    Private Sub COB_ZXBL_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles COB_ZXBL.SelectedIndexChanged
        ' The labels use a full-width colon. Any other text leaves both bounds unchanged, while a
        ' match resets both to 0 with a step of 1, 2 or 5.
        If COB_ZXBL.Text = "1：100" Then
            NU_DZ_MAX.Increment = 1
            NU_DZ_MAX.Value = 0
            NU_DZ_MIN.Increment = 1
            NU_DZ_MIN.Value = 0
        ElseIf COB_ZXBL.Text = "1：200" Then
            NU_DZ_MAX.Increment = 2
            NU_DZ_MAX.Value = 0
            NU_DZ_MIN.Increment = 2
            NU_DZ_MIN.Value = 0
        ElseIf COB_ZXBL.Text = "1：500" Then
            NU_DZ_MAX.Increment = 5
            NU_DZ_MAX.Value = 0
            NU_DZ_MIN.Increment = 5
            NU_DZ_MIN.Value = 0
        End If
    End Sub

    Private Sub COB_DHXBL_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles COB_DHXBL.SelectedIndexChanged
        ' The same scale labels map to coarser steps here: 5, 10 or 20.
        If COB_DHXBL.Text = "1：100" Then
            NU_DH_MAX.Increment = 5
            NU_DH_MAX.Value = 0
            NU_DH_MIN.Increment = 5
            NU_DH_MIN.Value = 0
        ElseIf COB_DHXBL.Text = "1：200" Then
            NU_DH_MAX.Increment = 10
            NU_DH_MAX.Value = 0
            NU_DH_MIN.Increment = 10
            NU_DH_MIN.Value = 0
        ElseIf COB_DHXBL.Text = "1：500" Then
            NU_DH_MAX.Increment = 20
            NU_DH_MAX.Value = 0
            NU_DH_MIN.Increment = 20
            NU_DH_MIN.Value = 0
        End If
    End Sub

    Private Sub Men_HELP_about_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Men_HELP_about.Click
        myform4.ShowDialog()

    End Sub

    Private Sub Menu_YDWG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_YDWG.Click
        ' Menu handlers pass the same strings the toolbar tooltips carry, so both routes share one
        ' Case in subTOOL.
        subTOOL("预定网格绘断面")

    End Sub

    Private Sub MUN_TXT_WRITE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MUN_TXT_WRITE.Click
        subTOOL("断面原始数据录入")
    End Sub

    Private Sub MUN_SJ_PX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MUN_SJ_PX.Click
        subTOOL("断面数据排序")
    End Sub

    Private Sub MUN_SJ_JS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MUN_SJ_JS.Click
        subTOOL("断面数据计算")
    End Sub

    Private Sub Menu_DZWG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_DZWG.Click
        subTOOL("定制网格绘断面")
    End Sub

    Private Sub Menu_CAD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_CAD.Click
        subTOOL("加载并运行CAD2004")
    End Sub

    Private Sub Menu_EXIT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_EXIT.Click
        subTOOL("退出断面之星")
    End Sub

    Private Sub MUN_CAD_WRITE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MUN_CAD_WRITE.Click
        subTOOL("断面原始数据CAD录入")

    End Sub

    Private Sub MUN_SJ_EXCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MUN_SJ_EXCEL.Click
        subTOOL("断面数据导入EXCEL")
    End Sub

    Private Sub Menu_HELP_ZC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_HELP_ZC.Click
        subTOOL("注册")

    End Sub

    Private Sub MenuItem20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem20.Click
        subTOOL("帮助")
    End Sub


    Private Sub TOOL_GJ_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles TOOL_GJ.ButtonClick
        ' The tooltip text is the command key; a button whose tooltip matches no Case does
        ' nothing.
        subTOOL(e.Button.ToolTipText)
    End Sub

    ''' <summary>
    ''' Runs the command of a menu item or toolbar button; name is the button's tooltip.
    ''' </summary>
    Public Sub subTOOL(ByVal name As String)
        Select Case name
            Case "断面原始数据录入"
                ' The write and compute group boxes are toggled opposite each other, so only one
                ' input panel is visible at a time.
                GPB_js.Visible = False
                GPB_WRITE.Visible = True
                StatusBar_SX.Text = " 断面原始数据录入..."
                TXTDMH.Focus()
            Case "断面数据排序"
                SJ_PX()
            Case "断面数据计算"
                GPB_WRITE.Visible = False
                GPB_js.Visible = True
                StatusBar_SX.Text = " 断面数据计算..."
            Case "预定网格绘断面"
                CAD_YDWG()
            Case "定制网格绘断面"
                CAD_DZWG()
            Case "加载并运行CAD2004", "断面原始数据CAD录入"
                CAD_RUN()
            Case "断面数据导入EXCEL"
                myform5.ShowDialog()
            Case "帮助"
                ' help.txt is read from the application's base directory as UTF-8. If the file is
                ' missing, ReadAllText throws, and nothing here catches it.
                MsgBox(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "help.txt"), System.Text.Encoding.UTF8), MsgBoxStyle.Information, "帮助")
            Case "注册"
                ' Only the value -8 produces the "registered" message; every other value reports
                ' unregistered.
                If Zhuce = -8 Then
                    MsgBox("软件已经注册!", vbInformation, "注册")
                Else
                    MsgBox("软件没有注册!", vbInformation, "注册")
                End If
            Case "退出断面之星"
                Me.Close()
        End Select
    End Sub

    '启动CAD，加载并运行断面菜单宏
    Private Sub CAD_RUN()
        Try
            ' GetObject with no path attaches to a running instance of this ProgID and throws if
            ' there is none. In that case the Catch starts a new instance.
            acadApp = GetObject(, "AutoCAD.Application.16")
        Catch ex As Exception
            acadApp = CreateObject("AutoCAD.Application.16")
        End Try
        acadApp.Visible = True
        acadDoc = acadApp.ActiveDocument
        acadDoc.Application.LoadDVB(acadDoc.Application.Path & "\VBA\VBA_DMST.dvb")
        ' Two Escape characters cancel any command pending on the AutoCAD command line before the
        ' macro runs.
        acadDoc.SendCommand(Chr(27) & Chr(27))
        ' The macro comes from the DVB project loaded just above, so LoadDVB must succeed first.
        acadDoc.Application.RunMacro("DM_CD.add_Menu")
    End Sub
End Class
