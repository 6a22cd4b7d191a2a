' Builds a sheet of cross-section drawings in AutoCAD from a chain of text data files that begins
' with the file the user picks. Settings read through sGetINI choose the grid block folder, the
' scale and the grid width. Each file becomes one exploded grid block with elevation labels, a
' scale bar, a vertical caption, a section-number label and a polyline of its points. The second
' line of each file names the next file in the same folder, and drawing stops after a file whose
' second line is END, or once as many sections have been drawn as there are TXT files in that
' folder. Sections are stacked six to a group, and each later group is shifted right by the grid
' width plus 10.
Partial Public Class frmstart
    Inherits System.Windows.Forms.Form

    Friend WithEvents OpenFileDialog_px As System.Windows.Forms.OpenFileDialog

    ''' <summary>
    ''' Holds the most recently created axis label; within this file it is set and used only inside
    ''' CAD_YDWG.
    ''' </summary>
    Dim txtGC As AutoCAD.AcadText


    Public Sub CAD_YDWG()
        Dim VarDimNamesX() As String
        Dim MC As String
        Dim J As Integer

        Dim fjk As String
        Dim byc As String
        Dim blk As AutoCAD.AcadBlockReference
        Dim DMLX As String
        Dim varOpenfileindex As Integer
        Dim WGWJJ As String
        Dim RXN, CXN, ZXXGRXN As Integer
        '定义逻辑值
        Dim iLayerExists As Double
        '定义AutoCAD实体
        Dim oLayer As AutoCAD.AcadLayer
        Dim gc_wgdmd As String
        Dim FSO As System.IO.FileInfo
        Dim DirName As String
        Dim mtext As System.IO.StreamReader
        Dim lines, ilines As Integer
        Dim errs As Exception
        Dim jzmc As String
        Dim VarDimCoords() As Double
        Dim vResult As Object
        Dim objLWPolyline As AutoCAD.AcadLWPolyline
        Dim AngcTD As AutoCAD.AcadText
        Dim TextTD As AutoCAD.AcadText
        System.Windows.Forms.Application.DoEvents()
        ' Clearing FileName first lets the Length test below tell a cancelled dialog apart,
        ' because a previous choice would otherwise still be there.
        OpenFileDialog_px.FileName = ""
        With OpenFileDialog_px
            .Title = "选择断面数据文件"
            .Filter = "断面原始数据文件(*.TXT)|*.TXT"
            .ShowDialog()
        End With
        ' The dialog result itself is ignored, so an empty FileName is what signals cancel; the
        ' method then restores the status text and returns before touching AutoCAD.
        If OpenFileDialog_px.FileName.Length > 0 Then
            WGWJJ = OpenFileDialog_px.FileName
        Else
            StatusBar_SX.Text = " 【宇飞断面之星V3.0】-常州宇飞科技电脑工作室"
            Return
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        FSO = New System.IO.FileInfo(WGWJJ)
        DirName = FSO.DirectoryName
        ' J counts every TXT file in the chosen file's folder and serves only as the cap on
        ' sections and as the progress range; the files actually read follow the chain written
        ' inside each file.
        VarDimNamesX = System.IO.Directory.GetFiles(DirName, "*.TXT")
        J = VarDimNamesX.Length
        PRB_DMJD.Minimum = 1
        PRB_DMJD.Maximum = J
        ' A root folder such as C:\ already ends with a separator, so the backslash is added only
        ' to longer paths; file names read from the data are joined directly onto DirName.
        If Len(DirName) > 3 Then
            DirName = DirName & "\"
        Else
            DirName = DirName
        End If
        LBL_ts.Visible = True
        LBL_ts.Text = "正在加载CAD网格..."
        System.Windows.Forms.Application.DoEvents()
        '=============断面初始化==========================
        '\\\\\\\\\\\\\\\\根据IniFile文件决定加载断面数据\\\\\\\\\\\\\\\\\
        If CDbl(sGetINI(sinifile, "预定网格", "WGLX", "0")) = 0 Then
            DMLX = "C:\Program Files\AutoCAD 2004\MAP\DMWG\+DMWG"
        ElseIf CDbl(sGetINI(sinifile, "预定网格", "WGLX", "0")) = 1 Then
            DMLX = "C:\Program Files\AutoCAD 2004\MAP\DMWG\-DMWG"
        End If
        If CDbl(sGetINI(sinifile, "预定网格", "HXBL", "0")) = 0 Then
            DMLX = DMLX & "\H200_Z100"
        ElseIf CDbl(sGetINI(sinifile, "预定网格", "HXBL", "0")) = 1 Then
            DMLX = DMLX & "\H500_Z100"
        End If
        gc_wgdmd = DMLX
        '\\\\\\\\\\\\\\\\\\\\\\确定断面图块的插入点\\\\\\\\\\\\\\\\\\\\\\\\\
        If CDbl(sGetINI(sinifile, "预定网格", "WGLX", "0")) = 1 Then
            If CDbl(sGetINI(sinifile, "预定网格", "HXBL", "0")) = 0 Then
                DMLX = DMLX & "\" & fjxyLR(sGetINI(sinifile, "预定网格", "TXTFWGLX", "0").ToString, 1) & ".DWG"
                byc = gc_wgdmd & "\" & fjxyLR(sGetINI(sinifile, "预定网格", "TXTFWGLX", "0").ToString, 2) & ".DWG"
            Else
                DMLX = DMLX & "\" & fjxyLR(sGetINI(sinifile, "预定网格", "TXTFWGLX500", "0").ToString, 1) & ".DWG"
                byc = gc_wgdmd & "\" & fjxyLR(sGetINI(sinifile, "预定网格", "TXTFWGLX500", "0").ToString, 2) & ".DWG"
            End If
        ElseIf CDbl(sGetINI(sinifile, "预定网格", "WGLX", "0")) = 0 Then
            If CDbl(sGetINI(sinifile, "预定网格", "HXBL", "0")) = 0 Then
                DMLX = gc_wgdmd & "\DMWG" & sGetINI(sinifile, "预定网格", "TXTZWGLX", "0").ToString & ".DWG"
            Else
                DMLX = gc_wgdmd & "\DMWG" & sGetINI(sinifile, "预定网格", "TXTZWGLX500", "0").ToString & ".DWG"
            End If
        End If
        LBL_ts.Text = "正在后台运行CAD2004..."
        System.Windows.Forms.Application.DoEvents()
        ' Attaches to an AutoCAD instance that is already running if GetObject finds one,
        ' otherwise starts a new one; a failure from CreateObject is not caught here.
        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            acadApp = GetObject(, "AutoCAD.Application.16")
        Catch ee As Exception
            acadApp = CreateObject("AutoCAD.Application.16", "")
        End Try
        acadDoc = acadApp.ActiveDocument
        System.Windows.Forms.Application.DoEvents()

        ' Set before any text is created, so every label added below uses this big font file.
        acadDoc.ActiveTextStyle.BigFontFile = "hztxt.shx"
        '\\\\\\\\\\打开图层和断面线层确定全部图层\\\\\\\\\\\\\\\\\\\\\\\\\\
        For Each oLayer In acadDoc.Layers
            '\\\\\\\\\\检索标注图层\\\\\\\\\\\\\\\\\\\\\\\\\\
            If StrComp(oLayer.Name, "标注") = 0 Then
                iLayerExists = True
                Exit For
            End If
        Next
        If iLayerExists <> True Then
            acadDoc.Layers.Add("标注")
        End If
        oLayer = acadDoc.Layers.Item("标注")
        oLayer.color = AutoCAD.AcColor.acWhite
        '\\\\\\\\\\打开图层和断面线层确定全部图层\\\\\\\\\\\\\\\\\\\\\\\\\\

        '\\\\\\\\\\检索测量断面线图层\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\
        iLayerExists = False
        For Each oLayer In acadDoc.Layers
            If StrComp(oLayer.Name, "原始断面") = 0 Then
                iLayerExists = True
                Exit For
            End If
        Next
        If iLayerExists <> True Then
            acadDoc.Layers.Add("原始断面")
        End If
        oLayer = acadDoc.Layers.Item("原始断面")
        oLayer.color = AutoCAD.AcColor.acCyan

        '\\\\\\\\\\检索测量断面线图层\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\

        Dim INSERTPOINT(0 To 2), TXTPOINTWCSBW(0 To 2) As Double  '断面图块插入起点及名称
        ' INSERTPOINT(0) is half the grid width in drawing units (width / 2, or width / 2.5 / 2 =
        ' width / 5 at HXBL = 1) and only centres the section-number text; for WGLX = 1 the width
        ' is fjxy's second value. Example: TXTZWGLX = 100 with HXBL = 0 gives 50.
        If CDbl(sGetINI(sinifile, "预定网格", "WGLX", "0")) = 0 Then
            If CDbl(sGetINI(sinifile, "预定网格", "HXBL", "0")) = 0 Then
                INSERTPOINT(0) = Val(sGetINI(sinifile, "预定网格", "TXTZWGLX", "0").ToString) / 2
                INSERTPOINT(1) = 0.0
                INSERTPOINT(2) = 0.0
            ElseIf CDbl(sGetINI(sinifile, "预定网格", "HXBL", "0")) = 1 Then
                INSERTPOINT(0) = Val(sGetINI(sinifile, "预定网格", "TXTZWGLX500", "0").ToString) / 5
                INSERTPOINT(1) = 0.0
                INSERTPOINT(2) = 0.0
            End If
        ElseIf CDbl(sGetINI(sinifile, "预定网格", "WGLX", "0")) = 1 Then
            If CDbl(sGetINI(sinifile, "预定网格", "HXBL", "0")) = 0 Then
                INSERTPOINT(0) = fjxy(sGetINI(sinifile, "预定网格", "TXTFWGLX", "0").ToString, 2) / 2

                INSERTPOINT(1) = 0.0
                INSERTPOINT(2) = 0.0
            ElseIf CDbl(sGetINI(sinifile, "预定网格", "HXBL", "0")) = 1 Then
                INSERTPOINT(0) = fjxy(sGetINI(sinifile, "预定网格", "TXTFWGLX500", "0").ToString, 2) / 5
                INSERTPOINT(1) = 0.0
                INSERTPOINT(2) = 0.0
            End If
        End If
        PRB_DMJD.Visible = True
        LBL_ts.Text = "正在生成CAD断面！！！请等待..."
        StatusBar_SX.Text = " 正在生成CAD断面..."
        Dim INSERTPYY(0 To 2), txtPT(0 To 2) As Double
        ' Iterations are capped at J, but each pass reads whichever file WGWJJ currently names,
        ' and the previous pass replaced that name with the one taken from its own file's second
        ' line.
        For varOpenfileindex = 1 To J
            System.Windows.Forms.Application.DoEvents()
            PRB_DMJD.Value = varOpenfileindex
            ' Worked layout: indexes 1 to 6 give group ZXXGRXN 0 and slots CXN 0 to 5; index 7
            ' gives RXN 1, CXN 0 and group 1; index 12 gives RXN 2, but since Mod 6 = 0 it becomes
            ' group 1, slot 5. Every six sections therefore share one X offset.
            RXN = varOpenfileindex \ 6 : CXN = varOpenfileindex Mod 6
            CXN = CXN - 1 '每行6个断面
            ZXXGRXN = RXN
            If varOpenfileindex <= 6 Then
                CXN = varOpenfileindex - 1
                ZXXGRXN = 0
            ElseIf varOpenfileindex Mod 6 = 0 Then
                ZXXGRXN = ZXXGRXN - 1
                CXN = 5
            End If
            '---------------确定图块插入起点RXN,CXN-----------------------------
            If CDbl(sGetINI(sinifile, "预定网格", "WGLX", "0")) = 0 Then
                '----------------设定断面图块插入点----------------------------------------
                If CDbl(sGetINI(sinifile, "预定网格", "HXBL", "0")) = 0 Then
                    ' X offset = group × (grid width + 10), with the width divided by 2.5 at HXBL
                    ' = 1. Example: width 100, HXBL = 0, section 8 → group 1 → X = 110.
                    INSERTPYY(0) = ZXXGRXN * (Val(sGetINI(sinifile, "预定网格", "TXTZWGLX", "0").ToString) + 10)
                ElseIf CDbl(sGetINI(sinifile, "预定网格", "HXBL", "0")) = 1 Then
                    INSERTPYY(0) = ZXXGRXN * (Val(sGetINI(sinifile, "预定网格", "TXTZWGLX500", "0").ToString) / 2.5 + 10)
                End If
            ElseIf CDbl(sGetINI(sinifile, "预定网格", "WGLX", "0")) = 1 Then
                If CDbl(sGetINI(sinifile, "预定网格", "HXBL", "0")) = 0 Then
                    INSERTPYY(0) = ZXXGRXN * (Val(sGetINI(sinifile, "预定网格", "TXTFWGLX", "0").ToString) + 10)
                ElseIf CDbl(sGetINI(sinifile, "预定网格", "HXBL", "0")) = 1 Then
                    INSERTPYY(0) = ZXXGRXN * (Val(sGetINI(sinifile, "预定网格", "TXTFWGLX500", "0").ToString) / 2.5 + 10)
                End If
            End If


            ' Each slot sits 25 units below the previous one. Adding 2 × ZXMIN here cancels the −2
            ' × ZXMIN applied to every point Y later, so elevation ZXMIN plots at −25 × CXN, level
            ' with the lowest axis label.
            INSERTPYY(1) = -25 * CXN + 2 * Val(sGetINI(sinifile, "预定网格", "ZXMIN", "0").ToString)


            INSERTPYY(2) = 0.0
            '--------------END插入起点-----------------------------
            '\\\\\\\\\\添加断面网格\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\
            If CDbl(sGetINI(sinifile, "预定网格", "WGLX", "0")) = 1 Then '负网格
                blk = acadDoc.ModelSpace.InsertBlock(INSERTPYY, DMLX, 1.0, 1.0, 1.0, 0)
                blk.Explode()
                blk.Delete()
                blk = acadDoc.ModelSpace.InsertBlock(INSERTPYY, byc, 1.0, 1.0, 1.0, 0)
                blk.Explode()
                blk.Delete()
                If CDbl(sGetINI(sinifile, "预定网格", "HXBL", "0")) = 0 Then
                    txtPT(0) = INSERTPYY(0) - 0.7 - Val(Mid(fjxyLR(sGetINI(sinifile, "预定网格", "TXTFWGLX", "0"), 1), 2, Len(fjxyLR(sGetINI(sinifile, "预定网格", "TXTFWGLX", "0"), 1))))
                    txtPT(1) = INSERTPYY(1)
                    txtPT(2) = 0.0
                ElseIf CDbl(sGetINI(sinifile, "预定网格", "HXBL", "0")) = 1 Then
                    txtPT(0) = INSERTPYY(0) - Val(Mid(fjxyLR(sGetINI(sinifile, "预定网格", "TXTFWGLX500", "0"), 1), 2, Len(fjxyLR(sGetINI(sinifile, "预定网格", "TXTFWGLX500", "0"), 1)))) / 2.5 - 0.7
                    txtPT(1) = INSERTPYY(1)
                    txtPT(2) = 0.0
                End If

                acadDoc.ActiveLayer = acadDoc.Layers.Item("标注")
                If CDbl(sGetINI(sinifile, "预定网格", "HXBL", "0")) = 0 Then
                    ' Axis labels sit left of the grid by 0.3 plus the number read from fjxyLR's
                    ' first result starting at its second character, or by that number / 2.5 + 0.7
                    ' at HXBL = 1. Example: characters after the first reading 40 with HXBL = 0
                    ' give X = INSERTPYY(0) − 40.3.
                    txtPT(0) = INSERTPYY(0) - 0.3 - Val(Mid(fjxyLR(sGetINI(sinifile, "预定网格", "TXTFWGLX", "0"), 1), 2, Len(fjxyLR(sGetINI(sinifile, "预定网格", "TXTFWGLX", "0"), 1))))
                    txtPT(1) = INSERTPYY(1)
                    txtPT(2) = 0.0
                ElseIf CDbl(sGetINI(sinifile, "预定网格", "HXBL", "0")) = 1 Then
                    txtPT(0) = INSERTPYY(0) - Val(Mid(fjxyLR(sGetINI(sinifile, "预定网格", "TXTFWGLX500", "0"), 1), 2, Len(fjxyLR(sGetINI(sinifile, "预定网格", "TXTFWGLX500", "0"), 1)))) / 2.5 - 0.7
                    txtPT(1) = INSERTPYY(1)
                    txtPT(2) = 0.0
                End If
                '-----清零,标注X轴线-----------------------------

                For i = 0 To 9
                    txtPT(0) = txtPT(0)
                    ' Ten labels, ZXMIN to ZXMIN + 9, rise in steps of 2 to match the doubled
                    ' elevation of the points; the last one ends at INSERTPYY(1) + 18, and the
                    ' scale bar starts from there.
                    If i > 0 Then
                        txtPT(1) = txtPT(1) + 2
                    Else
                        txtPT(1) = txtPT(1)
                    End If
                    txtPT(2) = txtPT(2)
                    ' The number ZXMIN + i is turned into the label text by this call; right
                    ' alignment keeps each label's right edge at the same X whatever its digit
                    ' count.
                    txtGC = acadDoc.ModelSpace.AddText(Val(sGetINI(sinifile, "预定网格", "ZXMIN", "0").ToString) + i, txtPT, 0.5)
                    txtGC.Alignment = AutoCAD.AcAlignment.acAlignmentMiddleRight
                    txtGC.TextAlignmentPoint = txtPT
                Next
                '\\\\\\\\\\添加断面网格\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\

            ElseIf CDbl(sGetINI(sinifile, "预定网格", "WGLX", "0")) = 0 Then '正网格
                ' The positive grid uses a single block with labels 0.3 left of the insertion
                ' point; here the layer is switched before the block is inserted, whereas the
                ' negative branch switches only after its blocks.
                acadDoc.ActiveLayer = acadDoc.Layers.Item("标注")
                blk = acadDoc.ModelSpace.InsertBlock(INSERTPYY, DMLX, 1.0, 1.0, 1.0, 0)
                blk.Explode()
                blk.Delete()
                '-----添加断面公里数标注-----------------------------
                txtPT(0) = INSERTPYY(0) - 0.3 : txtPT(1) = INSERTPYY(1) : txtPT(2) = 0.0
                '-----清零,标注X轴线-----------------------------
                For i = 0 To 9
                    txtPT(0) = txtPT(0)
                    If i > 0 Then
                        txtPT(1) = txtPT(1) + 2
                    Else
                        txtPT(1) = txtPT(1)
                    End If
                    txtPT(2) = txtPT(2)
                    txtGC = acadDoc.ModelSpace.AddText(Val(sGetINI(sinifile, "预定网格", "ZXMIN", "0").ToString) + i, txtPT, 0.5)
                    txtGC.Alignment = AutoCAD.AcAlignment.acAlignmentMiddleRight
                    txtGC.TextAlignmentPoint = txtPT
                Next
                '-----END标注X轴线-----------------------------
            End If
            '=============END断面初始化==========================


            '\\\\\\\\\\添加比例尺及竖排文字\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\
            Dim lwPolyObjs(0 To 5), VarDimCoords2(0 To 2) As Double
            ' GCJZ chooses the two-character datum name; its first and second characters become
            ' separate lines of the vertical caption.
            If CDbl(sGetINI(sinifile, "预定网格", "GCJZ", "0")) = 0 Then
                jzmc = "黄海"
            Else
                jzmc = "吴淞"
            End If

            ' The scale-bar corner moves 0.5 further left per character of the widest label, ZXMIN
            ' + 9, as Str prints it with any sign. Example: ZXMIN = 5 gives "14", two characters,
            ' so the corner is 1.5 left of the labels.
            If Len(Str(CDbl(sGetINI(sinifile, "预定网格", "ZXMIN", "0")) + 9).Trim) = 1 Then
                VarDimCoords2(0) = txtPT(0) - 1
            ElseIf Len(Str(CDbl(sGetINI(sinifile, "预定网格", "ZXMIN", "0")) + 9).Trim) = 2 Then
                VarDimCoords2(0) = txtPT(0) - 1.5
            ElseIf Len(Str(CDbl(sGetINI(sinifile, "预定网格", "ZXMIN", "0")) + 9).Trim) = 3 Then
                VarDimCoords2(0) = txtPT(0) - 2.0
            ElseIf Len(Str(CDbl(sGetINI(sinifile, "预定网格", "ZXMIN", "0")) + 9).Trim) = 4 Then
                VarDimCoords2(0) = txtPT(0) - 2.5
            End If
            VarDimCoords2(1) = txtPT(1) + 0.5
            '----添加地球坐标系坐标注记PolyLine-----------------------------
            '调用地球坐标系子函数，生成第一折点坐标
            vResult = GetPointAR(VarDimCoords2, dtr(256), 0.6)
            lwPolyObjs(0) = vResult(0) : lwPolyObjs(1) = vResult(1)
            lwPolyObjs(2) = VarDimCoords2(0) : lwPolyObjs(3) = VarDimCoords2(1)
            '调用地球坐标系子函数，生成第二折点坐标
            vResult = GetPointAR(VarDimCoords2, dtr(270), 2.5)
            lwPolyObjs(4) = vResult(0) : lwPolyObjs(5) = vResult(1)
            '-----添加比例尺标注
            AddLWPline(lwPolyObjs, 0.0)
            Dim ZXLPT(0 To 2) As Double
            ZXLPT(0) = lwPolyObjs(4)
            ZXLPT(1) = lwPolyObjs(5) - 0.7
            ZXLPT(2) = 0.0
            AngcTD = acadDoc.ModelSpace.AddText("比例尺1:100", ZXLPT, 0.5)
            AngcTD.Alignment = AutoCAD.AcAlignment.acAlignmentRight
            AngcTD.TextAlignmentPoint = ZXLPT
            AngcTD.Update()
            ' Seven single-character lines step down 2 units each, starting 2 below this point, to
            ' form a vertical caption; the fourth and fifth lines come from jzmc.
            VarDimCoords2(0) = lwPolyObjs(4) - 0.5
            VarDimCoords2(1) = lwPolyObjs(5) - 1 : VarDimCoords2(2) = 0.0
            '以下程序生成左边距离、高程、测绘单位文字
            For i = 0 To 6
                VarDimCoords2(1) = VarDimCoords2(1) - 2
                If i = 0 Then
                    TextTD = acadDoc.ModelSpace.AddText("高", VarDimCoords2, 1)
                ElseIf i = 1 Then
                    TextTD = acadDoc.ModelSpace.AddText("程", VarDimCoords2, 1)
                ElseIf i = 2 Then
                    TextTD = acadDoc.ModelSpace.AddText("(米)", VarDimCoords2, 1)
                ElseIf i = 3 Then
                    TextTD = acadDoc.ModelSpace.AddText(Strings.Left(jzmc, 1), VarDimCoords2, 1)
                ElseIf i = 4 Then
                    TextTD = acadDoc.ModelSpace.AddText(Strings.Right(jzmc, 1), VarDimCoords2, 1)
                ElseIf i = 5 Then
                    TextTD = acadDoc.ModelSpace.AddText("基", VarDimCoords2, 1)
                ElseIf i = 6 Then
                    TextTD = acadDoc.ModelSpace.AddText("面", VarDimCoords2, 1)
                End If
                TextTD.Alignment = AutoCAD.AcAlignment.acAlignmentMiddle
                TextTD.TextAlignmentPoint = VarDimCoords2
            Next
            '\\\\\\\\\\添加比例尺及竖排文字\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\

            '\\\\\\\\\\生成原始断面数据\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\
            lines = file_count_lines(WGWJJ)
            ReDim VarDimCoords(0 To (lines - 2) * 2 - 1)
            mtext = New System.IO.StreamReader(WGWJJ, System.Text.Encoding.Default)
            xyzsj = mtext.ReadLine
            ' WGWJJ is switched to the next file in the chain while this file is still open on
            ' mtext; the next pass reads the new file, and fjk keeps the raw name for the END
            ' test.
            MC = xyzsj : xyzsj = mtext.ReadLine : fjk = xyzsj : WGWJJ = DirName & xyzsj & ".txt"
            ilines = 0
            Do
                xyzsj = mtext.ReadLine
                ' In VB an empty string compares equal to Nothing, so a blank line ends reading
                ' just as the end of the file does.
                If xyzsj = Nothing Then
                    Exit Do
                End If
                ' A trailing comma is appended before sjzh is called twice; the code takes xsj
                ' after the first call as the distance (X) and after the second as the elevation
                ' (Y).
                xyzsj = xyzsj & ","
                Call sjzh()
                If CDbl(sGetINI(sinifile, "预定网格", "HXBL", "0")) = 0 Then
                    ' The distance is used as it is, or divided by 2.5 at HXBL = 1, and then
                    ' shifted by the group offset.
                    VarDimCoords(ilines) = xsj + INSERTPYY(0)
                Else
                    VarDimCoords(ilines) = xsj / 2.5 + INSERTPYY(0)
                End If
                ilines = ilines + 1
                Call sjzh()
                ' The elevation is doubled, so one elevation unit equals two drawing units,
                ' matching the label spacing. Example: elevation ZXMIN + 3 in slot 2 gives Y = 6 −
                ' 50 = −44.
                VarDimCoords(ilines) = (xsj) * 2 + INSERTPYY(1) - 2 * Val(sGetINI(sinifile, "预定网格", "ZXMIN", "0").ToString)
                ilines = ilines + 1
            Loop
            mtext.Close()
            ' oLayer still refers to the 原始断面 layer from the earlier lookup.
            acadDoc.ActiveLayer = oLayer
            objLWPolyline = acadDoc.ModelSpace.AddLightWeightPolyline(VarDimCoords)
            objLWPolyline.ConstantWidth = 0.1
            '\\\\\\\\\\生成原始断面数据\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\

            '\\\\\\\\\\标示断面文本\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\
            '-----添加断面号标注-----------------------------
            TXTPOINTWCSBW(0) = INSERTPOINT(0) + INSERTPYY(0) - 2
            ' The section number goes 2 units left of the grid centre (INSERTPOINT(0) plus the X
            ' offset) and 20.5 above the slot origin. Example: width 100, HXBL = 0, group 1 gives
            ' X = 158.
            TXTPOINTWCSBW(1) = INSERTPOINT(1) + INSERTPYY(1) + 20.5
            TXTPOINTWCSBW(2) = 0.0
            TextTD = acadDoc.ModelSpace.AddText("断面号:" & MC, TXTPOINTWCSBW, 0.5)
            ' Only the negative grid gets the distance caption, placed 3 units below the slot
            ' origin on 标注.
            If CDbl(sGetINI(sinifile, "预定网格", "WGLX", "0")) = 1 Then
                TXTPOINTWCSBW(0) = INSERTPOINT(0) + INSERTPYY(0) - 2
                TXTPOINTWCSBW(1) = INSERTPOINT(1) + INSERTPYY(1) - 3
                TXTPOINTWCSBW(2) = 0.0
                acadDoc.ActiveLayer = acadDoc.Layers.Item("标注")
                TextTD = acadDoc.ModelSpace.AddText("起点距(米)", TXTPOINTWCSBW, 1)
            End If
            '-----END添加断面名称标注-----------------------------
            If fjk = "END" Then
                ' fjk is this file's second line, so the chain ends after the section whose file
                ' says END; otherwise the loop runs until J passes.
                Exit For
            End If
        Next
        '\\\\\\\\\\END标示断面文本\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\
        acadDoc.ActiveLayer = acadDoc.Layers.Item("0")
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        ' AutoCAD is made visible only after all drawing is done, and ZoomAll then frames every
        ' section.
        acadApp.Visible = True '运行AutoCAD 
        acadApp.ZoomAll()
        Try
            Dim CMD As String
            ' Two Escape characters are sent after the DVB loads so that any pending command is
            ' cancelled before the macro runs. A failure in loading, sending or running only shows
            ' a message, and the cleanup below still runs.
            CMD = Chr(27) & Chr(27)
            acadDoc = acadApp.ActiveDocument
            acadDoc.Application.LoadDVB(acadDoc.Application.Path & "\VBA\VBA_DMST.dvb")
            acadDoc.SendCommand(CMD)
            acadDoc.Application.RunMacro("DM_CD.add_Menu")
        Catch errs
            MsgBox("断面菜单加载失败：" & errs.Message, MsgBoxStyle.Critical, "错误")
        End Try
        ' Hides the progress display and restores the status text whether or not the menu macro
        ' succeeded.
        PRB_DMJD.Visible = False
        LBL_ts.Visible = False
        System.Windows.Forms.Application.DoEvents()
        StatusBar_SX.Text = " 【宇飞断面之星V3.0】-常州宇飞科技电脑工作室"
    End Sub

End Class
