' Draws surveyed cross-sections into AutoCAD as a grid of plots, lets the user key in
' cross-section data and save it as .dm files, sorts .dm files into .ddm files, and lists .ddm
' files for a later step. Data entry is a chain of KeyPress handlers: pressing Enter in each box
' appends its value to all_sj, copies it into txtall, and moves focus on, and the offset and
' reading boxes then alternate until cmd_next saves txtall through SaveFileAs. SJ_PX reads .dm
' files with the same layout back: two header lines, then one "offset,value" pair per line.
' CAD_DZWG follows .TXT files linked by their second lines and places each one on the grid, using
' scales and ranges from the INI section named by the 定制网格/YS key. Every read and write uses
' Encoding.Default, so all these files share the system's default code page.
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.IO
Imports System.Text
Imports System.Math
Imports Microsoft.VisualBasic
Imports AutoCAD

Partial Public Class frmstart
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Text typed so far for the current section. The KeyPress handlers add to it, and
    ''' txtall_TextChanged sets it back from txtall, so the two always hold the same text.
    ''' </summary>
    Private all_sj As String
    ''' <summary>
    ''' Sign applied to each reading in TXT_ds_KeyPress. RDB_gc sets it to -1 and RDB_ds sets it to
    ''' 1.
    ''' </summary>
    Private zf_bz As Integer

    Friend WithEvents lblPATH As System.Windows.Forms.Label
    Friend WithEvents TXT_ds As System.Windows.Forms.TextBox
    Friend WithEvents TXT_qdj As System.Windows.Forms.TextBox
    Friend WithEvents RDB_sx As System.Windows.Forms.RadioButton
    Friend WithEvents RDB_gc As System.Windows.Forms.RadioButton
    Friend WithEvents TXTsm_ds As System.Windows.Forms.TextBox
    Friend WithEvents TXThs_ds As System.Windows.Forms.TextBox
    Friend WithEvents TXThs_gc As System.Windows.Forms.TextBox
    Friend WithEvents TXTDMH As System.Windows.Forms.TextBox
    Friend WithEvents LBL_DS As System.Windows.Forms.Label
    Friend WithEvents txtall As System.Windows.Forms.TextBox
    Friend WithEvents lbljspath As System.Windows.Forms.Label
    Friend WithEvents cmd_dmjs As System.Windows.Forms.Button
    Friend WithEvents cmd_find As System.Windows.Forms.Button
    Friend WithEvents lstfile As System.Windows.Forms.ListBox

    ''' <summary>
    ''' Starts with the chosen .TXT file and draws one section per pass, then follows the file named
    ''' on that file's second line. It stops after drawing a file whose second line is "END", or
    ''' after as many passes as there are .TXT files in the folder.
    ''' </summary>
    Public Sub CAD_DZWG()
        OpenFileDialog_px.FileName = ""
        With OpenFileDialog_px
            .Title = "选择断面数据文件"
            .Filter = "断面原始数据文件(*.TXT)|*.TXT"
            .ShowDialog()
        End With
        Application.DoEvents()
        Dim FILE_DM As String
        If OpenFileDialog_px.FileName.Length > 0 Then
            FILE_DM = OpenFileDialog_px.FileName
        Else
            StatusBar_SX.Text = " 【宇飞断面之星V3.0】-常州宇飞科技电脑工作室"
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        Dim file1 As New System.IO.FileInfo(FILE_DM)
        Dim fpath As String = file1.DirectoryName
        Dim files As String()
        ' The file list is used only for its length, which caps the number of passes and sets the
        ' progress bar's maximum.
        files = Directory.GetFiles(fpath, "*.TXT")
        Dim FILECOUNT As Integer
        Dim i As Integer
        Dim l As Integer
        Dim j As Integer
        FILECOUNT = files.Length
        PRB_DMJD.Minimum = 1
        PRB_DMJD.Maximum = FILECOUNT
        LBL_ts.Text = "正在后台运行CAD2004..."
        LBL_ts.Visible = True
        Application.DoEvents()
        Dim line As String = fpath & "\"
        Try
            Cursor.Current = Cursors.WaitCursor
            ' Attaches to an AutoCAD 16 instance that is already running. If there is none,
            ' GetObject throws and a new instance is created instead.
            acadApp = GetObject(, "AutoCAD.Application.16")
        Catch ex As Exception
            acadApp = CreateObject("AutoCAD.Application.16")
            '创建一个Autocad application对象
        End Try
        acadDoc = acadApp.ActiveDocument
        Application.DoEvents()
        For j = 1 To FILECOUNT
            Application.DoEvents()
            Dim MYLAYER As AcadLayer
            Dim NWM As AcadLWPolyline
            Dim txt As AcadText
            Dim NDSJ(), PAOINT1(), PAOINT2() As Double
            Dim j1 As Integer
            Dim Lmenwei As Integer
            Dim WGZX As String
            Dim XBZDZ, XBZXZ, YBZDZ, YBZXZ As Integer
            Dim WG_XB, WG_YB As Integer
            LBL_ts.Text = "正在生成CAD断面！！！请等待..."
            StatusBar_SX.Text = " 正在生成CAD断面..."
            PRB_DMJD.Value = j
            PRB_DMJD.Visible = True
            ' Fills the grid six sections to a column: l is the column and i is the row. For j=7,
            ' l=2 and i=1. For j=12, 12\6+1=3 is corrected to l=2 and i=6.
            l = (j \ 6) + 1
            i = j Mod 6
            If j <= 6 Then
                l = 1
                i = j
            ElseIf j Mod 6 = 0 Then
                l = l - 1
                i = 6
            End If
            ' HXBL and ZXBL each pick a scale: 0 doubles the values, 1 keeps them, and anything
            ' else divides them by 2.5. The grid factor passed to DRAW_WG is 1, 2 or 5 to match.
            If CDbl(sGetINI(sinifile, sGetINI(sinifile, "定制网格", "YS", "0"), "HXBL", "0")) = 0 Then
                WG_XB = 1
            ElseIf CDbl(sGetINI(sinifile, sGetINI(sinifile, "定制网格", "YS", "0"), "HXBL", "0")) = 1 Then
                WG_XB = 2
            Else
                WG_XB = 5
            End If
            If CDbl(sGetINI(sinifile, sGetINI(sinifile, "定制网格", "YS", "0"), "ZXBL", "0")) = 0 Then
                WG_YB = 1
            ElseIf CDbl(sGetINI(sinifile, sGetINI(sinifile, "定制网格", "YS", "0"), "ZXBL", "0")) = 1 Then
                WG_YB = 2
            Else
                WG_YB = 5
            End If
            ' XBZXZ and XBZDZ hold HX_MIN and HX_MAX. YBZDZ and YBZXZ hold ZX_MIN and ZX_MAX, in
            ' that order.
            XBZXZ = CInt(sGetINI(sinifile, sGetINI(sinifile, "定制网格", "YS", "0"), "HX_MIN", "0"))
            XBZDZ = CInt(sGetINI(sinifile, sGetINI(sinifile, "定制网格", "YS", "0"), "HX_MAX", "0"))

            YBZDZ = CInt(sGetINI(sinifile, sGetINI(sinifile, "定制网格", "YS", "0"), "ZX_MIN", "0"))
            YBZXZ = CInt(sGetINI(sinifile, sGetINI(sinifile, "定制网格", "YS", "0"), "ZX_MAX", "0"))
            ' GCJZ=0 labels the grid with the 黄海 datum, and any other value with 吴淞.
            If CDbl(sGetINI(sinifile, sGetINI(sinifile, "定制网格", "YS", "0"), "GCJZ", "0")) = 0 Then
                WGZX = "黄海"
            Else
                WGZX = "吴淞"
            End If
            DRAW_WG(XBZXZ, XBZDZ, YBZDZ, YBZXZ, WG_XB, WG_YB, WGZX, l, i)
            Lmenwei = file_count_lines(FILE_DM)
            ' The first two lines are headers, and each remaining line gives two coordinates. A
            ' 12-line file gives 10 points, which is 20 doubles with an upper bound of 19.
            ReDim NDSJ((Lmenwei - 2) * 2 - 1)
            Dim Mystre As StreamReader
            Mystre = New StreamReader(FILE_DM, System.Text.Encoding.Default)
            xyzsj = Mystre.ReadLine
            Dim DMH As String = xyzsj
            xyzsj = Mystre.ReadLine
            Dim DMKSH As String = xyzsj
            ' The second header line names the next file, in the same folder, to draw on the
            ' following pass. The reader opened above stays on the current file.
            FILE_DM = line & xyzsj & ".txt"
            j1 = 0
            Do
                xyzsj = Mystre.ReadLine
                ' In VB, a String compared with Nothing using = is also true for "", so a blank
                ' line ends the data as well.
                If xyzsj = Nothing Then Exit Do
                xyzsj = xyzsj & ","
                sjzh()
                If CDbl(sGetINI(sinifile, sGetINI(sinifile, "定制网格", "YS", "0"), "HXBL", "0")) = 0 Then
                    ' X is the offset shifted right by (l-1) times a gap of 10 plus the scaled
                    ' range width. With HXBL=1, a range of 0..50, l=2 and an offset of 12, X is
                    ' 12+10+50=72.
                    NDSJ(j1) = xsj * 2 + 10 * (l - 1) + (l - 1) * (XBZDZ - XBZXZ) / 0.5
                ElseIf CDbl(sGetINI(sinifile, sGetINI(sinifile, "定制网格", "YS", "0"), "HXBL", "0")) = 1 Then
                    NDSJ(j1) = xsj + 10 * (l - 1) + (l - 1) * (XBZDZ - XBZXZ)
                Else
                    NDSJ(j1) = xsj / 2.5 + 10 * (l - 1) + (l - 1) * (XBZDZ - XBZXZ) / 2.5
                End If
                j1 = j1 + 1
                sjzh()
                If CDbl(sGetINI(sinifile, sGetINI(sinifile, "定制网格", "YS", "0"), "ZXBL", "0")) = 0 Then
                    ' Y is the elevation shifted down by (i-1) times a gap of 7 plus the scaled
                    ' range height. With ZXBL=1, a range of 0..10, i=3 and an elevation of 4, Y is
                    ' -14-20+4=-30.
                    NDSJ(j1) = -7 * (i - 1) - (i - 1) * (YBZXZ - YBZDZ) / 0.5 + xsj / 0.5
                ElseIf CDbl(sGetINI(sinifile, sGetINI(sinifile, "定制网格", "YS", "0"), "ZXBL", "0")) = 1 Then
                    NDSJ(j1) = -7 * (i - 1) - (i - 1) * (YBZXZ - YBZDZ) + xsj
                Else
                    NDSJ(j1) = -7 * (i - 1) - (i - 1) * (YBZXZ - YBZDZ) / 2.5 + xsj / 2.5
                End If
                j1 = j1 + 1
            Loop
            Mystre.Close()
            ' Draws the section on the 原始断面 layer, in cyan, as a polyline with a width of 0.1.
            MYLAYER = CreateLayer("原始断面", AcColor.acCyan)
            acadDoc.ActiveLayer = MYLAYER
            NWM = acadDoc.ModelSpace.AddLightWeightPolyline(NDSJ)
            NWM.ConstantWidth = 0.1
            ReDim PAOINT1(2), PAOINT2(2)
            If CDbl(sGetINI(sinifile, sGetINI(sinifile, "定制网格", "YS", "0"), "HXBL", "0")) = 0 Then
                ' The title is anchored at the middle of the X range and the top of the Y range,
                ' each shifted and scaled in the same way as the points. With HXBL=1, a range of
                ' 0..50 and l=1, the anchor X is 25.
                PAOINT1(0) = (2 * (XBZXZ + XBZDZ) / 2) + 10 * (l - 1) + (l - 1) * (XBZDZ - XBZXZ) / 0.5
            ElseIf CDbl(sGetINI(sinifile, sGetINI(sinifile, "定制网格", "YS", "0"), "HXBL", "0")) = 1 Then
                PAOINT1(0) = ((XBZXZ + XBZDZ) / 2) + 10 * (l - 1) + (l - 1) * (XBZDZ - XBZXZ)
            Else
                PAOINT1(0) = ((XBZXZ + XBZDZ) / 5) + 10 * (l - 1) + (l - 1) * (XBZDZ - XBZXZ) / 2.5
            End If
            If CDbl(sGetINI(sinifile, sGetINI(sinifile, "定制网格", "YS", "0"), "ZXBL", "0")) = 0 Then
                PAOINT1(1) = (2 * YBZXZ) + (-7 * (i - 1) - (i - 1) * (YBZXZ - YBZDZ) / 0.5)
            ElseIf CDbl(sGetINI(sinifile, sGetINI(sinifile, "定制网格", "YS", "0"), "ZXBL", "0")) = 1 Then
                PAOINT1(1) = (YBZXZ) + (-7 * (i - 1) - (i - 1) * (YBZXZ - YBZDZ))
            Else
                PAOINT1(1) = (YBZXZ / 2.5) + (-7 * (i - 1) - (i - 1) * (YBZXZ - YBZDZ) / 2.5)
            End If
            PAOINT1(2) = 0
            ' Places the title 2 units left of and 2 units above the anchor, with a text height of
            ' 0.5.
            PAOINT2(0) = PAOINT1(0) - 2
            PAOINT2(1) = PAOINT1(1) + 2
            PAOINT2(2) = 0
            txt = acadDoc.ModelSpace.AddText("断面号:" & DMH, PAOINT2, 0.5)
            ' The END check comes after drawing, so the file marked END is drawn too.
            If DMKSH = "END" Then
                Exit For
            End If
        Next j
        LBL_ts.Visible = False
        PRB_DMJD.Visible = False
        Try
            ' Two ESC characters cancel any AutoCAD command still running, so the macro below
            ' starts from the command prompt.
            Dim tretstr As String = Chr(27) & Chr(27) '定义一个转义字符串

            acadDoc = acadApp.ActiveDocument
            ' The DVB project is loaded from the VBA folder under AutoCAD's install path, and its
            ' DM_CD.add_Menu macro adds the section menu.
            acadDoc.Application.LoadDVB(acadDoc.Application.Path & "\VBA\VBA_DMST.dvb")
            acadDoc.SendCommand(tretstr) '向AutoCAD中发送转义字符
            acadDoc.Application.RunMacro("DM_CD.add_Menu")
        Catch ex As Exception

            ' A failure here is reported; AutoCAD is still made visible and the status bar reset.
            MsgBox("断面菜单加载失败：" & ex.Message, MsgBoxStyle.Critical, "错误")
        End Try
        acadApp.Visible = True
        acadApp.ZoomAll()
        StatusBar_SX.Text = " 【宇飞断面之星V3.0】-常州宇飞科技电脑工作室"
    End Sub
    ''' <summary>
    ''' Saves the section only when save_yes is set. If no save folder has been chosen yet, myfrom
    ''' is shown first.
    ''' </summary>
    Private Sub cmd_next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_next.Click
        If txtall.Text = "" Then
            Exit Sub
        End If

        If lblPATH.Text = "NO SAVE PATH!" Then


            myfrom.ShowDialog()

        End If
        If save_yes = True Then

            lblPATH.Text = SAVE_PATH
            ' The folder is joined to the name with no separator added, so SAVE_PATH must end with
            ' one. For example, D:\data\ and section 12 give D:\data\K12.dm.
            SaveFileAs(lblPATH.Text & "K" & TXTDMH.Text & ".dm")
            all_sj = ""
            TXTDMH.Clear()
            TXThs_gc.Clear()
            TXThs_ds.Clear()
            TXTsm_ds.Clear()
            TXT_qdj.Clear()
            TXT_ds.Clear()
            txtall.Text = ""
            TXTDMH.Focus()
        End If
    End Sub
    Private Sub cmd_write_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMD_write.Click
        TXTDMH.Clear()
        TXThs_gc.Clear()
        TXThs_ds.Clear()
        TXTsm_ds.Clear()
        TXT_qdj.Clear()
        TXT_ds.Clear()
        txtall.Text = ""
        TXTDMH.Focus()
    End Sub
    Private Sub TXTDMH_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TXTDMH.KeyPress
        ' Allows digits, control keys, +, - and "." in the section number. Enter only moves focus
        ' on, because the section number goes into the file name and not into the file's text.
        If Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) _
        Or e.KeyChar = Char.Parse("+") Or e.KeyChar = Char.Parse("-") Or e.KeyChar = Char.Parse(".") Then
            If e.KeyChar = ChrW(13) Then
                e.Handled = True
                TXThs_gc.Focus()
                TXThs_gc.SelectAll()
            End If
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub TXThs_GC_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TXThs_gc.KeyPress
        If Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) _
        Or e.KeyChar = Char.Parse("-") Or e.KeyChar = Char.Parse(".") Then
            If e.KeyChar = ChrW(13) Then
                e.Handled = True
                ' The first header line is built as "gc,ds" from this box and the next one.
                all_sj = all_sj & TXThs_gc.Text & ","
                txtall.Text = all_sj
                TXThs_ds.Focus()
                TXThs_ds.SelectAll()
            End If
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub TXThs_ds_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TXThs_ds.KeyPress
        If Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) _
        Or e.KeyChar = Char.Parse("-") Or e.KeyChar = Char.Parse(".") Then
            If e.KeyChar = ChrW(13) Then
                e.Handled = True
                all_sj = all_sj & TXThs_ds.Text & ControlChars.CrLf
                txtall.Text = all_sj
                TXTsm_ds.Focus()
                TXTsm_ds.SelectAll()
            End If
        Else
            e.Handled = True
        End If

    End Sub

    Private Sub TXTsm_ds_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TXTsm_ds.KeyPress
        If Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) _
        Or e.KeyChar = Char.Parse("-") Or e.KeyChar = Char.Parse(".") Then
            If e.KeyChar = ChrW(13) Then
                e.Handled = True
                ' This single value becomes the second header line. SJ_PX reads it as the base
                ' that starred readings are added to.
                all_sj = all_sj & TXTsm_ds.Text & ControlChars.CrLf
                txtall.Text = all_sj
                TXT_qdj.Focus()
                TXT_qdj.SelectAll()
            End If
        Else
            e.Handled = True
        End If

    End Sub

    Private Sub TXT_qdj_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TXT_qdj.KeyPress
        If Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) _
        Or e.KeyChar = Char.Parse("-") Or e.KeyChar = Char.Parse(".") Then
            If e.KeyChar = ChrW(13) Then
                e.Handled = True

                If RDB_sx.Checked = True Then
                    ' When RDB_sx is checked, a "*" is put in front of the offset. SJ_PX then
                    ' reads that line's value as relative to the base on the second line.
                    all_sj = all_sj & "*" & TXT_qdj.Text & ","
                Else
                    all_sj = all_sj & TXT_qdj.Text & ","
                End If
                txtall.Text = all_sj
                TXT_ds.Focus()
                TXT_ds.SelectAll()
            End If
        Else
            e.Handled = True
        End If

    End Sub
    Private Sub TXT_ds_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TXT_ds.KeyPress
        If Char.IsDigit(e.KeyChar) Or Char.IsControl(e.KeyChar) _
        Or e.KeyChar = Char.Parse("-") Or e.KeyChar = Char.Parse(".") Then
            If e.KeyChar = ChrW(13) Then
                e.Handled = True
                ' The reading is multiplied by zf_bz and ends the data line. Focus then goes back
                ' to the offset box, so offset/reading pairs repeat until the section is saved.
                ' For example, 3.2 with RDB_gc selected is stored as -3.2.
                all_sj = all_sj & CStr(Val(TXT_ds.Text) * zf_bz) & ControlChars.CrLf
                txtall.Text = all_sj
                TXT_qdj.Focus()
                TXT_qdj.SelectAll()
            End If
        Else
            e.Handled = True
        End If

    End Sub
    Private Sub RDB_gc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RDB_gc.Click
        ' Elevation mode: readings are stored with their sign flipped.
        zf_bz = -1
        LBL_DS.Text = "高    程"
        TXT_qdj.Focus()
    End Sub
    Private Sub RDB_ds_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RDB_ds.Click
        zf_bz = 1
        If RDB_sx.Checked = True Then
            LBL_DS.Text = "水    深"
        Else
            LBL_DS.Text = "读    数"
        End If

        TXT_qdj.Focus()
    End Sub
    ''' <summary>
    ''' Only changes the label. zf_bz is left as it was.
    ''' </summary>
    Private Sub RDB_ld_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RDB_ld.Click
        If RDB_gc.Checked = True Then
            LBL_DS.Text = "高    程"
        Else
            LBL_DS.Text = "读    数"
        End If
        TXT_qdj.Focus()
    End Sub
    Private Sub RDB_SX_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RDB_sx.Click
        If RDB_gc.Checked = True Then
            LBL_DS.Text = "高    程"
        Else
            LBL_DS.Text = "水    深"
        End If
        TXT_qdj.Focus()

    End Sub
    ''' <summary>
    ''' Copies edits made by hand in txtall back into all_sj. Clearing txtall also clears all_sj.
    ''' </summary>
    Private Sub txtall_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtall.TextChanged
        all_sj = txtall.Text
    End Sub
    ''' <summary>
    ''' Rewrites every .dm file in the chosen file's folder as a .ddm file with the same name. The
    ''' first line is copied unchanged, the second line supplies the base, and each data line
    ''' becomes a formatted offset,value pair.
    ''' </summary>
    Public Sub SJ_PX()
        OpenFileDialog_px.FileName = ""
        Dim MDmpath As String
        Dim i As Integer
        Try
            With OpenFileDialog_px
                .Title = "选择排序文件"
                .Filter = "断面原始数据文件(*.dm)|*.dm"
                .ShowDialog()
            End With
            Dim FILE_DM As String
            If OpenFileDialog_px.FileName.Length > 0 Then
                FILE_DM = OpenFileDialog_px.FileName
            Else
                StatusBar_SX.Text = " 【宇飞断面之星V3.0】-常州宇飞科技电脑工作室"
                Exit Sub
            End If
            ' Keeps everything up to and including the last path separator, so D:\a\b.dm gives D:\a\.
            Dim a As String = ""
            Do
                Dim c As Integer
                Dim bufstr As String
                c = InStr(1, FILE_DM, Path.DirectorySeparatorChar)
                If c = 0 Then Exit Do
                bufstr = Mid(FILE_DM, 1, c)
                FILE_DM = Mid(FILE_DM, c + 1)
                a = a & bufstr
            Loop
            Dim files() As String
            files = Directory.GetFiles(a, "*.dm")

            For Each mdmpath In files
                Dim Mydmr As StreamReader
                Dim fileRstring As StreamWriter
                Dim DMXx() As Double
                Dim DMLC As Double
                Dim Myhangshu As Integer
                Mydmr = New StreamReader(mdmpath, System.Text.Encoding.Default)
                ' Replaces the last two characters of the name with "ddm", so a.dm becomes a.ddm.
                ' An existing file with that name is overwritten.
                fileRstring = New StreamWriter(Strings.Left(mdmpath, Len(mdmpath) - 2) & "ddm", False, System.Text.Encoding.Default)
                xyzsj = Mydmr.ReadLine
                fileRstring.WriteLine(xyzsj)
                xyzsj = Mydmr.ReadLine()
                xyzsj = xyzsj & ","
                sjzh()
                ' Base for starred lines. With a base of 100, the line "*12.5,-3.2" gives offset
                ' 12.5 and value 96.8.
                DMLC = xsj
                Myhangshu = file_count_lines(mdmpath)
                ' One slot for each line after the two header lines.
                ReDim DMXx(Myhangshu - 3)
                ReDim ds(Myhangshu - 3)
                i = 0
                Do
                    xyzsj = Mydmr.ReadLine()

                    If xyzsj = Nothing Then Exit Do
                    xyzsj = xyzsj & ","
                    If Strings.Left(xyzsj, 1) = "*" Then
                        sjzh()
                        ' For starred lines, the offset is taken from xs with its first character
                        ' (the "*") removed.
                        DMXx(i) = Val(Strings.Right(xs, Len(xs) - 1))
                        sjzh()
                        ds(i) = xsj + DMLC
                    Else
                        sjzh()
                        DMXx(i) = xsj
                        sjzh()
                        ds(i) = xsj
                    End If
                    i = i + 1
                Loop
                bubblesort(DMXx)
                For i = 0 To DMXx.GetLength(0) - 1
                    ' Offsets are written with two decimals and values with three, so 12.5 and
                    ' 96.8 become "12.50,96.800".
                    fileRstring.WriteLine(Format(DMXx(i), "0.00") & "," & Format(ds(i), "0.000"))
                Next i
                Mydmr.Close()
                fileRstring.Close()
            Next
            MsgBox("数据排序结束!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "数据排序")
            StatusBar_SX.Text = " 【宇飞断面之星V3.0】-常州宇飞科技电脑工作室"
        Catch ex As Exception
            MsgBox(mdmpath & "文件数据出现错误！大约在" & i + 3 & "行", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "错误")
            StatusBar_SX.Text = " 【宇飞断面之星V3.0】-常州宇飞科技电脑工作室"
        End Try

    End Sub

    ''' <summary>
    ''' Turns the button text blue while the mouse is over it and black again when it leaves.
    ''' cmd_dmjs does the same.
    ''' </summary>
    Private Sub cmd_find_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd_find.MouseEnter
        cmd_find.ForeColor = Color.Blue
    End Sub
    Private Sub cmd_find_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd_find.MouseLeave
        cmd_find.ForeColor = Color.Black
    End Sub
    Private Sub cmd_dmjs_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd_dmjs.MouseEnter
        cmd_dmjs.ForeColor = Color.Blue
    End Sub
    Private Sub cmd_dmjs_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmd_dmjs.MouseLeave
        cmd_dmjs.ForeColor = Color.Black
    End Sub
    ''' <summary>
    ''' Lists by name every .ddm file in the chosen file's folder and stores that folder in
    ''' lbljspath for cmd_dmjs, which it enables.
    ''' </summary>
    Private Sub cmd_find_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmd_find.Click
        lstfile.Items.Clear()
        OpenFileDialog_px.FileName = ""
        With OpenFileDialog_px
            .Title = "选择断面数据文件"
            .Filter = "断面原始数据文件(*.ddm)|*.ddm"
            .ShowDialog()
        End With
        Dim MDmpath As String
        If OpenFileDialog_px.FileName.Length > 0 Then
            MDmpath = OpenFileDialog_px.FileName
        Else
            Exit Sub
        End If
        Dim MYDmpath As FileInfo = New FileInfo(MDmpath)
        MDmpath = MYDmpath.DirectoryName
        Dim files() As String
        files = Directory.GetFiles(MDmpath, "*.ddm")

        For Each ddmfile As String In files
            MYDmpath = New FileInfo(ddmfile)

            lstfile.Items.Add(MYDmpath.Name)
        Next

        ' A trailing separator is added except for a drive root. D:\data becomes D:\data\, while
        ' D:\ already ends with one and is kept as it is.
        If Len(MDmpath) > 3 Then
            lbljspath.Text = MDmpath & "\"
        Else
            lbljspath.Text = MDmpath
        End If
        cmd_dmjs.Enabled = True
    End Sub



    '将录入的数据保存为断面原始数据文件
    Private Sub SaveFileAs(ByVal filename As String)
        ' Saves exactly the text shown in txtall, using the same default encoding that SJ_PX later
        ' reads it with.
        File.WriteAllText(filename, txtall.Text, System.Text.Encoding.Default)
    End Sub
End Class
