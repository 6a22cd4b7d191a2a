' Parses cross-section records and left/right width strings, sorts values, and draws a scaled
' section grid in AutoCAD through its COM interface, with axis labels, scale marks and an
' elevation caption. DRAW_WG drives the drawing: it reads layer colors from the INI file named in
' sinifile and converts them with GETCAD_COLOR. It creates layers through CreateLayer and adds
' geometry to acadDoc's model space using AddRectangle, AddLWPline, GetPointAR and dtr. acadDoc
' and sinifile are shared module state and must be set before any drawing call. sjzh works through
' the fields xyzsj, xs and xsj, and bubblesort reorders the shared ds array in step with its
' argument.
Option Strict Off
Option Explicit On

Imports AutoCAD

Partial Module MOD_DM

    ''' <summary>
    ''' The not-yet-parsed remainder of a comma-separated data line; each sjzh call removes its
    ''' leading field from it.
    ''' </summary>
    Public xyzsj As String
    ''' <summary>
    ''' Results of sjzh: xs is the trimmed leading field, xsj its numeric value, and u holds the
    ''' comma position (stored as text).
    ''' </summary>
    Public xs As String, xsj As Double, u As String

    ''' <summary>
    ''' Companion array kept parallel to the list passed to bubblesort; every swap made in that list
    ''' is repeated here, so ds must have at least as many elements as the list.
    ''' </summary>
    Public ds() As Double
    ''' <summary>
    ''' Truncated value of pi, so dtr(180) gives 3.1415926 rather than Math.PI.
    ''' </summary>
    Private Const pi As Double = 3.1415926
    ''' <summary>
    ''' Path of the INI file from which DRAW_WG reads its layer colors.
    ''' </summary>
    Public sinifile As String


    '---------------------CAD控制类做的初始化考虑---------------------------------
    Public acadApp As AutoCAD.AcadApplication
    ''' <summary>
    ''' Document that receives all layers, polylines and text; it must be assigned before any
    ''' drawing helper runs.
    ''' </summary>
    Public acadDoc As AutoCAD.AcadDocument
    '-----------------------------------------------------------------------------

    '***断面数据中站号的分离
    Public Sub sjzh()

        ' xyzsj must contain a comma. With no comma u is 0 and the Mid call below gets a negative
        ' length.
        u = InStr(1, xyzsj, ",")

        ' Example: xyzsj = " 12.5 ,3,4" gives xs = " 12.5 ", and xyzsj becomes "3,4" on the next
        ' line. Repeated calls consume the fields from left to right.
        xs = Mid(xyzsj, 1, u - 1)

        xyzsj = Mid(xyzsj, u + 1)

        xs = LTrim(xs)
        xs = RTrim(xs)
        ' Val stops at the first non-numeric character, so " 12.5 " yields 12.5 and text yields 0.
        xsj = Val(xs)

    End Sub

    '一个计算文件行数的函数
    Public Function file_count_lines(ByVal strfilepath As String) As Integer
        ' Counts lines only up to the first blank line, not necessarily to the end of the file.
        Dim i As Integer = 0
        Dim sr As New System.IO.StreamReader(strfilepath, System.Text.Encoding.Default)
        Dim line As String
        Do
            line = sr.ReadLine
            ' At end of file ReadLine returns Nothing, which compares equal to "" in VB, so the
            ' end of the file and an empty line both stop the count.
            If line = "" Then Exit Do
            i = i + 1
        Loop
        sr.Close()
        Return i

    End Function

    ''' <summary>
    ''' Reads a string of the form "...L&lt;a&gt;R&lt;b&gt;". id = 1 returns b + a and id = 2
    ''' returns b − a; any other id returns 0. Example: "L3R7" gives 10 for id 1 and 4 for id 2.
    ''' </summary>
    Public Function fjxy(ByVal strgw As String, ByVal id As Integer) As Integer
        Dim wz As Integer
        Dim strzj As String
        Dim strysz As String
        ' Everything up to and including the first "L" is dropped. If there is no "L", wz is 0 and
        ' the whole string is kept.
        wz = InStr(1, strgw, "L")
        strgw = Mid(strgw, wz + 1, Len(strgw) - wz)
        ' An "R" must follow the L part; otherwise wz is 0 and Mid gets a length of −1.
        wz = InStr(1, strgw, "R")
        strzj = Mid(strgw, 1, wz - 1)
        strysz = Mid(strgw, wz + 1, Len(strgw) - wz)
        If id = 1 Then
            ' Val returns Double and the Integer result is converted implicitly, so fractional
            ' sums are rounded (10.5 becomes 10 under banker's rounding).
            fjxy = Val(strysz) + Val(strzj)
        ElseIf id = 2 Then
            fjxy = Val(strysz) - Val(strzj)
        End If
    End Function

    '根据n返回左幅(L)或右幅(R)的值，n=1返回"L"加左幅值，n=2返回"R"加右幅值
    Public Function fjxyLR(ByVal strgw As String, ByVal n As Integer) As String
        Dim wz As Integer
        Dim strzj As String
        Dim strysz As String
        ' Splits the string the same way fjxy does, so the same L-before-R precondition applies.
        wz = InStr(1, strgw, "L")
        strgw = Mid(strgw, wz + 1, Len(strgw) - wz)
        wz = InStr(1, strgw, "R")
        strzj = Mid(strgw, 1, wz - 1)
        strysz = Mid(strgw, wz + 1, Len(strgw) - wz)
        ' Example: "L3R7" gives "L3" for n = 1 and "R7" for n = 2. Any other n leaves the result
        ' as Nothing.
        If n = 1 Then
            fjxyLR = "L" + strzj
        ElseIf n = 2 Then
            fjxyLR = "R" + strysz
        End If
    End Function

    ''' <summary>
    ''' Sorts list ascending in place; the array reference is passed, so the caller sees the new
    ''' order. Each pass fixes the smallest remaining value at position val1 by comparing it with
    ''' every later element.
    ''' </summary>
    Public Sub bubblesort(ByVal list() As Double)
        Dim firstvalue As Double, a As Int32, holder As Double, h As String 'a为循环变量，firstvalue为第一个下标，secondvalue为数组的上界,holder做交换时的临时变量，h给holder以外的数赋值
        Dim secondvalue As Double
        firstvalue = LBound(list) : secondvalue = UBound(list)
        Dim val1 As Int32 = firstvalue
        Do While val1 <= secondvalue - 1 '比较整个数组的个数,每个数最多要比较一次。共做了（secondvalue-1）次
            For a = val1 + 1 To secondvalue   '把每个数和他后面的数比较
                If list(val1) > list(a) Then '将小数调到前面
                    ' The same exchange is applied to ds, so ds(k) stays paired with list(k). The
                    ' ds value travels through the String h and is converted back with CDbl.
                    holder = list(a) : h = ds(a) : list(a) = list(val1) : ds(a) = ds(val1) : list(val1) = holder : ds(val1) = CDbl(h) '将大数后移一位
                End If
            Next
            val1 = val1 + 1
        Loop
    End Sub

    ''' <summary>
    ''' Draws one section grid panel. ID_L and ID_H are its column and row in a tiled layout. Each
    ''' column adds 10 + (H_MAX − H_MIN)/h_beishu drawing units in X, and each row lowers Y by 7 +
    ''' (Z_MAX − Z_MIN)/z_beishu. LX and LX1 are the horizontal and vertical scale codes 1, 2 or 5.
    ''' GCJZ supplies the first and last characters of the elevation-datum caption.
    ''' </summary>
    Public Function DRAW_WG(ByVal H_MIN As Integer, ByVal H_MAX As Integer, ByVal Z_MIN As Integer, _
                            ByVal Z_MAX As Integer, ByVal LX As Integer, ByVal LX1 As Integer, _
                            ByVal GCJZ As String, ByVal ID_L As Integer, ByVal ID_H As Integer) As AutoCAD.AcadEntity
        Dim h_beishu, z_beishu As Double
        Dim WgLayer As AutoCAD.AcadLayer

        Dim j As Integer, i As Integer
        Dim IntColor As Integer
        Dim HxLayer As AutoCAD.AcadLayer
        Dim BzLayer As AutoCAD.AcadLayer
        Dim Hx_Pline As AutoCAD.AcadLWPolyline  'Handle of polyline
        Dim Z_start As Integer


        '画网格
        IntColor = GETCAD_COLOR(CInt(sGetINI(sinifile, sGetINI(sinifile, "定制网格", "YS", "0"), "CW_COLOR", "0")))
        WgLayer = CreateLayer("粗网格", IntColor)
        acadDoc.ActiveLayer = WgLayer
        ' The factor equals LX/2, so 2 drawing units always span LX meters. Example: LX = 2 gives
        ' 1 unit per meter, and X = H. Codes other than 1, 2 or 5 leave the factor at 0.
        If LX = 1 Then
            h_beishu = 0.5
        ElseIf LX = 2 Then
            h_beishu = 1
        ElseIf LX = 5 Then
            h_beishu = 2.5
        End If

        If LX1 = 1 Then
            z_beishu = 0.5
        ElseIf LX1 = 2 Then
            z_beishu = 1
        ElseIf LX1 = 5 Then
            z_beishu = 2.5
        End If

        Dim WG_Points(0 To 1) As Double
        Dim WG_Points2(0 To 1) As Double
        ' Lower-left corner: panel offset plus H_MIN/h_beishu. The frame extends 1 unit below
        ' Z_MIN and 1 unit above Z_MAX to leave margins.
        WG_Points(0) = 10 * (ID_L - 1) + (ID_L - 1) * (H_MAX - H_MIN) / h_beishu + H_MIN / h_beishu
        WG_Points(1) = -7 * (ID_H - 1) - (ID_H - 1) * (Z_MAX - Z_MIN) / z_beishu + (Z_MIN) / z_beishu - 1 '从0%的高度开始
        WG_Points2(0) = 10 * (ID_L - 1) + (ID_L - 1) * (H_MAX - H_MIN) / h_beishu + H_MAX / h_beishu
        WG_Points2(1) = -7 * (ID_H - 1) - (ID_H - 1) * (Z_MAX - Z_MIN) / z_beishu + Z_MAX / z_beishu + 1 '到100%的高度以上一个像素结束
        Hx_Pline = AddRectangle(WG_Points, WG_Points2) '将断面封闭

        Hx_Pline.ConstantWidth = 0.05 '把多段线的宽度加宽

        '''''''''''''画大的竖格
        Dim Y_start(0 To 3) As Double '竖线的起点
        Dim WG_Handle2 As AutoCAD.AcadLWPolyline
        Y_start(0) = 10 * (ID_L - 1) + (ID_L - 1) * (H_MAX - H_MIN) / h_beishu + H_MIN / h_beishu
        Y_start(1) = -7 * (ID_H - 1) - (ID_H - 1) * (Z_MAX - Z_MIN) / z_beishu + (Z_MIN) / z_beishu - 1
        Y_start(2) = 10 * (ID_L - 1) + (ID_L - 1) * (H_MAX - H_MIN) / h_beishu + H_MIN / h_beishu
        Y_start(3) = -7 * (ID_H - 1) - (ID_H - 1) * (Z_MAX - Z_MIN) / z_beishu + (Z_MAX) / z_beishu + 1
        WG_Handle2 = acadDoc.ModelSpace.AddLightWeightPolyline(Y_start) '建立一个垂直的多段线
        WG_Handle2.ConstantWidth = 0.05
        ' Copies the vertical line into (H_MAX − H_MIN)/LX columns spaced 2 units apart, one per
        ' LX meters. Example: H 0..100 with LX = 2 gives 50 columns. The seed is then deleted, and
        ' the frame supplies the two outer edges.
        Dim WgW_arrayobj As Object = WG_Handle2.ArrayRectangular(1, (H_MAX - H_MIN) / LX, 1, 0, 2, 1)
        WG_Handle2.Delete() '删除垂直的多段线
        ''''''''''''''''''''''''''''''''''''''
        '横的多段线x的起点位置
        Dim X_start(0 To 3) As Double '横线的起点
        Dim WG_Handle1 As AutoCAD.AcadLWPolyline
        X_start(0) = 10 * (ID_L - 1) + (ID_L - 1) * (H_MAX - H_MIN) / h_beishu + H_MIN / h_beishu
        X_start(1) = -7 * (ID_H - 1) - (ID_H - 1) * (Z_MAX - Z_MIN) / z_beishu + (Z_MIN) / z_beishu '路面上0m处
        X_start(2) = 10 * (ID_L - 1) + (ID_L - 1) * (H_MAX - H_MIN) / h_beishu + (H_MAX) / h_beishu
        X_start(3) = -7 * (ID_H - 1) - (ID_H - 1) * (Z_MAX - Z_MIN) / z_beishu + (Z_MIN) / z_beishu
        WG_Handle1 = acadDoc.ModelSpace.AddLightWeightPolyline(X_start) '建立一个水平的多段线
        WG_Handle1.ConstantWidth = 0.05
        ' Horizontal major lines: one row every 2 units (LX1 meters) from Z_MIN to Z_MAX
        ' inclusive, hence the +1. This seed is not deleted.
        Dim WgH_arrayobj As Object = WG_Handle1.ArrayRectangular((Z_MAX - Z_MIN) / LX1 + 1, 1, 1, 2, 0, 1)


        ''''''''''''''细网格画网格的竖格
        Dim Xw_Points(0 To 3) As Double '小竖线的起点
        Dim LineXw As AutoCAD.AcadLWPolyline '小垂直的多段线
        IntColor = GETCAD_COLOR(CInt(sGetINI(sinifile, sGetINI(sinifile, "定制网格", "YS", "0"), "XW_COLOR", "0")))
        HxLayer = CreateLayer("细网格", IntColor)
        acadDoc.ActiveLayer = HxLayer
        For j = 0 To (H_MAX - H_MIN) / LX - 1
            Xw_Points(0) = 10 * (ID_L - 1) + (ID_L - 1) * (H_MAX - H_MIN) / h_beishu + (H_MIN) / h_beishu + j * 2
            Xw_Points(1) = -7 * (ID_H - 1) - (ID_H - 1) * (Z_MAX - Z_MIN) / z_beishu + (Z_MIN) / z_beishu - 1
            Xw_Points(2) = 10 * (ID_L - 1) + (ID_L - 1) * (H_MAX - H_MIN) / h_beishu + (H_MIN) / h_beishu + j * 2
            Xw_Points(3) = -7 * (ID_H - 1) - (ID_H - 1) * (Z_MAX - Z_MIN) / z_beishu + (Z_MAX) / z_beishu + 1
            LineXw = acadDoc.ModelSpace.AddLightWeightPolyline(Xw_Points)
            Dim Ws_arrayobj As Object = LineXw.ArrayRectangular(1, 10, 1, 0, 0.2, 1)
            LineXw.Delete()
        Next j

        '画网格的水平线
        Dim Hx_Points1(0 To 3) As Double '最大的水平线的起点
        Dim Hx_Pline1 As AutoCAD.AcadLWPolyline  'Handle of polyline
        Hx_Points1(0) = 10 * (ID_L - 1) + (ID_L - 1) * (H_MAX - H_MIN) / h_beishu + H_MIN / h_beishu
        Hx_Points1(1) = -7 * (ID_H - 1) - (ID_H - 1) * (Z_MAX - Z_MIN) / z_beishu + (Z_MIN) / z_beishu - 1
        Hx_Points1(2) = 10 * (ID_L - 1) + (ID_L - 1) * (H_MAX - H_MIN) / h_beishu + H_MAX / h_beishu
        Hx_Points1(3) = -7 * (ID_H - 1) - (ID_H - 1) * (Z_MAX - Z_MIN) / z_beishu + (Z_MIN) / z_beishu - 1
        Hx_Pline1 = acadDoc.ModelSpace.AddLightWeightPolyline(Hx_Points1)
        Dim DayMdx As Object = Hx_Pline1.ArrayRectangular(5, 1, 1, 0.2, 0, 1)
        Hx_Pline1.Delete()
        ' Ten fine lines per major row of 2 units, starting at Z_MIN.
        For j = 0 To (Z_MAX - Z_MIN) / LX1 - 1
            Hx_Points1(0) = 10 * (ID_L - 1) + (ID_L - 1) * (H_MAX - H_MIN) / h_beishu + H_MIN / h_beishu
            Hx_Points1(1) = -7 * (ID_H - 1) - (ID_H - 1) * (Z_MAX - Z_MIN) / z_beishu + (Z_MIN) / z_beishu + j * 2
            Hx_Points1(2) = 10 * (ID_L - 1) + (ID_L - 1) * (H_MAX - H_MIN) / h_beishu + H_MAX / h_beishu
            Hx_Points1(3) = -7 * (ID_H - 1) - (ID_H - 1) * (Z_MAX - Z_MIN) / z_beishu + (Z_MIN) / z_beishu + j * 2
            Hx_Pline1 = acadDoc.ModelSpace.AddLightWeightPolyline(Hx_Points1)
            Dim DayMdx1 As Object = Hx_Pline1.ArrayRectangular(10, 1, 1, 0.2, 0, 1)
            Hx_Pline1.Delete()
        Next j
        Hx_Points1(0) = 10 * (ID_L - 1) + (ID_L - 1) * (H_MAX - H_MIN) / h_beishu + H_MIN / h_beishu
        Hx_Points1(1) = -7 * (ID_H - 1) - (ID_H - 1) * (Z_MAX - Z_MIN) / z_beishu + (Z_MAX) / z_beishu
        Hx_Points1(2) = 10 * (ID_L - 1) + (ID_L - 1) * (H_MAX - H_MIN) / h_beishu + H_MAX / h_beishu
        Hx_Points1(3) = -7 * (ID_H - 1) - (ID_H - 1) * (Z_MAX - Z_MIN) / z_beishu + (Z_MAX) / z_beishu
        Hx_Pline1 = acadDoc.ModelSpace.AddLightWeightPolyline(Hx_Points1)
        ' Five more fine lines fill the 1-unit margin strip above Z_MAX.
        Dim DayMdx2 As Object = Hx_Pline1.ArrayRectangular(5, 1, 1, 0.2, 0, 1)
        Hx_Pline1.Delete()


        '标注网格
        Dim Obj As AcadText '标注文字对象

        ' Points the active text style's big font at hztxt.shx in the AutoCAD install folder so
        ' Chinese labels render.
        acadDoc.ActiveTextStyle.BigFontFile = acadDoc.Application.Path & "\fonts\hztxt.shx" ' 使标注支持中文输入


        '标注纵轴坐标
        Dim TextZ(0 To 2) As Double '纵轴标注文字的位置
        IntColor = GETCAD_COLOR(CInt(sGetINI(sinifile, sGetINI(sinifile, "定制网格", "YS", "0"), "BZ_COLOR", "0")))
        BzLayer = CreateLayer("标注", IntColor)
        acadDoc.ActiveLayer = BzLayer
        ' Vertical labels step by LX1 meters, which is one major row (2 units).
        If LX1 = 1 Then
            Z_start = 1
        ElseIf LX1 = 2 Then
            Z_start = 2
        ElseIf LX1 = 5 Then
            Z_start = 5
        End If
        ' Each elevation label is right-aligned 0.25 units left of the grid and 0.25 below its
        ' grid line.
        For j = Z_MIN To Z_MAX Step Z_start
            '标注文字的位置
            TextZ(0) = 10 * (ID_L - 1) + (ID_L - 1) * (H_MAX - H_MIN) / h_beishu + H_MIN / h_beishu - 0.25
            TextZ(1) = -7 * (ID_H - 1) - (ID_H - 1) * (Z_MAX - Z_MIN) / z_beishu + j / z_beishu - 0.25
            TextZ(2) = 0 '标注文字的Z坐标值默认设为0
            Obj = acadDoc.ModelSpace.AddText(j, TextZ, 0.5) '添加文字对象
            Obj.Alignment = AcAlignment.acAlignmentRight
            Obj.TextAlignmentPoint = TextZ
        Next j

        ' Horizontal label spacing in meters: 5, 10 or 20 for LX 1, 2 or 5. That is 10 units apart
        ' for LX 1 and 2, and 8 units for LX 5.
        If LX = 1 Then
            Z_start = 5
        ElseIf LX = 2 Then
            Z_start = 10
        ElseIf LX = 5 Then
            Z_start = 20
        End If
        '标注下面横轴坐标
        Dim TextT(0 To 2) As Double '横轴标注文字的位置
        For i = H_MIN To H_MAX Step Z_start
            '标注文字的位置
            TextT(0) = 10 * (ID_L - 1) + (ID_L - 1) * (H_MAX - H_MIN) / h_beishu + i / h_beishu
            ' Bottom labels sit 1.5 units below Z_MIN, just under the margin strip. The top set
            ' mirrors this 1.5 units above Z_MAX.
            TextT(1) = -7 * (ID_H - 1) - (ID_H - 1) * (Z_MAX - Z_MIN) / z_beishu + Z_MIN / z_beishu - 1.5
            TextT(2) = 0 '标注文字的Z坐标值默认设为0
            Obj = acadDoc.ModelSpace.AddText(i, TextT, 0.5)
            Obj.Alignment = AcAlignment.acAlignmentMiddle
            Obj.TextAlignmentPoint = TextT
        Next i
        '标注上面横轴坐标

        For i = H_MIN To H_MAX Step Z_start
            TextT(0) = 10 * (ID_L - 1) + (ID_L - 1) * (H_MAX - H_MIN) / h_beishu + i / h_beishu
            TextT(1) = -7 * (ID_H - 1) - (ID_H - 1) * (Z_MAX - Z_MIN) / z_beishu + Z_MAX / z_beishu + 1.5
            TextT(2) = 0 '标注文字的Z坐标值默认设为0
            Obj = acadDoc.ModelSpace.AddText(i, TextT, 0.5)
            Obj.Alignment = AcAlignment.acAlignmentMiddle
            Obj.TextAlignmentPoint = TextT
        Next i
        '标注比例尺
        Dim Bzc_Points(0 To 5) As Double  '标注比例尺多段线
        Dim Bzc_Pline As Object  '极坐标求得的点
        Dim ZZ(0 To 2) As Double '文字的起点
        ' Four-digit elevations (Z_MAX ≥ 1000) make the left labels wider, so the scale mark moves
        ' further left (−2 instead of −1.5).
        If Z_MAX >= 1000 Then
            ZZ(0) = 10 * (ID_L - 1) + (ID_L - 1) * (H_MAX - H_MIN) / h_beishu + H_MIN / h_beishu - 2
            ZZ(1) = -7 * (ID_H - 1) - (ID_H - 1) * (Z_MAX - Z_MIN) / z_beishu + Z_MAX / z_beishu + 0.5
        Else
            ZZ(0) = 10 * (ID_L - 1) + (ID_L - 1) * (H_MAX - H_MIN) / h_beishu + H_MIN / h_beishu - 1.5
            ZZ(1) = -7 * (ID_H - 1) - (ID_H - 1) * (Z_MAX - Z_MIN) / z_beishu + Z_MAX / z_beishu + 0.5

        End If

        ' Builds a three-point mark from the top-left anchor ZZ: a short stroke ending 0.6 units
        ' away at 256°, then the anchor, then a point 2.5 units straight down (270°).
        Bzc_Pline = GetPointAR(ZZ, dtr(256), 0.6) '标注第一个点
        Bzc_Points(0) = Bzc_Pline(0)
        Bzc_Points(1) = Bzc_Pline(1)
        Bzc_Points(2) = ZZ(0) '记录文字的起点
        Bzc_Points(3) = ZZ(1)

        Bzc_Pline = GetPointAR(ZZ, dtr(270), 2.5) '标注第二个点

        Bzc_Points(4) = Bzc_Pline(0)
        Bzc_Points(5) = Bzc_Pline(1)

        AddLWPline(Bzc_Points, 0)

        Dim Bzc_Points2(0 To 2) As Double
        Bzc_Points2(0) = Bzc_Points(4)
        Bzc_Points2(1) = Bzc_Points(5) - 0.7
        Bzc_Points2(2) = 0

        ' Vertical scale caption, e.g. LX1 = 2 gives "比例尺1:200". It is right-aligned 0.7 units
        ' below the lower end of the mark.
        Obj = acadDoc.ModelSpace.AddText("比例尺1:" + CStr(LX1) + "00", Bzc_Points2, 0.5)
        Obj.Alignment = AcAlignment.acAlignmentRight '文字靠右对齐
        Obj.TextAlignmentPoint = Bzc_Points2 '设定文字基准点
        Obj.Update()
        Dim Write_Flag As Integer '字间距标识，0表示竖写的字间距为2，1表示字间距为1
        '标注GCJZ
        If LX1 = 1 Then
            ' The threshold is 11, 22 or 55 meters for LX1 1, 2 or 5. Each equals a grid height of
            ' 22 drawing units. Taller grids get the caption spaced 2 units per character near
            ' mid-height; shorter ones get 1-unit spacing just below the scale mark.
            If (Z_MAX - Z_MIN) > 11 Then
                If Z_MAX >= 1000 Then
                    ZZ(0) = 10 * (ID_L - 1) + (ID_L - 1) * (H_MAX - H_MIN) / h_beishu + H_MIN / h_beishu - 3.1
                    ' Starts 10 units above the grid's vertical midpoint. Seven 2-unit steps place
                    ' the characters from midpoint +8 down to midpoint −4.
                    ZZ(1) = -7 * (ID_H - 1) - (ID_H - 1) * (Z_MAX - Z_MIN) / z_beishu + Z_MIN / z_beishu + (Z_MAX - Z_MIN) / (2 * z_beishu) + 10
                    ZZ(2) = 0
                Else
                    ZZ(0) = 10 * (ID_L - 1) + (ID_L - 1) * (H_MAX - H_MIN) / h_beishu + H_MIN / h_beishu - 2.3
                    ZZ(1) = -7 * (ID_H - 1) - (ID_H - 1) * (Z_MAX - Z_MIN) / z_beishu + Z_MIN / z_beishu + (Z_MAX - Z_MIN) / (2 * z_beishu) + 10
                    ZZ(2) = 0

                End If


                Write_Flag = 0
            Else
                If Z_MAX >= 1000 Then
                    ' The compact caption starts 0.5 units below the bottom of the scale mark. It
                    ' moves a further 0.1 left when labels are four digits.
                    ZZ(0) = Bzc_Points(4) - 1.2
                    ZZ(1) = Bzc_Points(5) - 0.5
                    ZZ(2) = 0

                Else
                    ZZ(0) = Bzc_Points(4) - 1.1
                    ZZ(1) = Bzc_Points(5) - 0.5
                    ZZ(2) = 0
                End If
                Write_Flag = 1

            End If
        ElseIf LX1 = 2 Then
            If (Z_MAX - Z_MIN) > 22 Then
                Write_Flag = 0
                If Z_MAX >= 1000 Then
                    ZZ(0) = 10 * (ID_L - 1) + (ID_L - 1) * (H_MAX - H_MIN) / h_beishu + H_MIN / h_beishu - 3.1
                    ZZ(1) = -7 * (ID_H - 1) - (ID_H - 1) * (Z_MAX - Z_MIN) / z_beishu + Z_MIN / z_beishu + (Z_MAX - Z_MIN) / (2 * z_beishu) + 10
                    ZZ(2) = 0
                Else
                    ZZ(0) = 10 * (ID_L - 1) + (ID_L - 1) * (H_MAX - H_MIN) / h_beishu + H_MIN / h_beishu - 2.3
                    ZZ(1) = -7 * (ID_H - 1) - (ID_H - 1) * (Z_MAX - Z_MIN) / z_beishu + Z_MIN / z_beishu + (Z_MAX - Z_MIN) / (2 * z_beishu) + 10
                    ZZ(2) = 0

                End If
            Else
                Write_Flag = 1
                If Z_MAX >= 1000 Then
                    ZZ(0) = Bzc_Points(4) - 1.2
                    ZZ(1) = Bzc_Points(5) - 0.5
                    ZZ(2) = 0

                Else
                    ZZ(0) = Bzc_Points(4) - 1.1
                    ZZ(1) = Bzc_Points(5) - 0.5
                    ZZ(2) = 0

                End If

            End If
        Else
            If (Z_MAX - Z_MIN) > 55 Then
                Write_Flag = 0
                If Z_MAX >= 1000 Then
                    ZZ(0) = 10 * (ID_L - 1) + (ID_L - 1) * (H_MAX - H_MIN) / h_beishu + H_MIN / h_beishu - 3.1
                    ZZ(1) = -7 * (ID_H - 1) - (ID_H - 1) * (Z_MAX - Z_MIN) / z_beishu + Z_MIN / z_beishu + (Z_MAX - Z_MIN) / (2 * z_beishu) + 10
                    ZZ(2) = 0
                Else
                    ZZ(0) = 10 * (ID_L - 1) + (ID_L - 1) * (H_MAX - H_MIN) / h_beishu + H_MIN / h_beishu - 2.3
                    ZZ(1) = -7 * (ID_H - 1) - (ID_H - 1) * (Z_MAX - Z_MIN) / z_beishu + Z_MIN / z_beishu + (Z_MAX - Z_MIN) / (2 * z_beishu) + 10
                    ZZ(2) = 0
                End If
            Else
                Write_Flag = 1
                If Z_MAX >= 1000 Then
                    ZZ(0) = Bzc_Points(4) - 1.2
                    ZZ(1) = Bzc_Points(5) - 0.5
                    ZZ(2) = 0

                Else
                    ZZ(0) = Bzc_Points(4) - 1.1
                    ZZ(1) = Bzc_Points(5) - 0.5
                    ZZ(2) = 0

                End If
            End If

        End If
        ' Writes the seven-entry caption one entry per step: "高", "程", "(米)", the first and last
        ' characters of GCJZ, "基", "面". Y is lowered before each entry is placed.
        If Write_Flag = 0 Then
            j = 0
            Do
                ZZ(1) = ZZ(1) - 2 '一个字的高度
                If j = 0 Then
                    Obj = acadDoc.ModelSpace.AddText("高", ZZ, 1) '添加文字对象
                ElseIf j = 1 Then
                    Obj = acadDoc.ModelSpace.AddText("程", ZZ, 1)
                ElseIf j = 2 Then
                    Obj = acadDoc.ModelSpace.AddText("(米)", ZZ, 1)
                ElseIf j = 3 Then
                    Obj = acadDoc.ModelSpace.AddText(Left(GCJZ, 1), ZZ, 1) '增加文字对象
                ElseIf j = 4 Then
                    Obj = acadDoc.ModelSpace.AddText(Right(GCJZ, 1), ZZ, 1)
                ElseIf j = 5 Then
                    Obj = acadDoc.ModelSpace.AddText("基", ZZ, 1)
                ElseIf j = 6 Then
                    Obj = acadDoc.ModelSpace.AddText("面", ZZ, 1)
                End If
                Obj.Alignment = AcAlignment.acAlignmentMiddle
                Obj.TextAlignmentPoint = ZZ
                j = j + 1
            Loop While j <= 6
        Else
            j = 0
            Do
                ZZ(1) = ZZ(1) - 1 '一个字的高度
                If j = 0 Then
                    Obj = acadDoc.ModelSpace.AddText("高", ZZ, 1) '添加文字对象
                ElseIf j = 1 Then
                    Obj = acadDoc.ModelSpace.AddText("程", ZZ, 1)
                ElseIf j = 2 Then
                    Obj = acadDoc.ModelSpace.AddText("(米)", ZZ, 1)
                ElseIf j = 3 Then
                    Obj = acadDoc.ModelSpace.AddText(Left(GCJZ, 1), ZZ, 1)
                ElseIf j = 4 Then
                    Obj = acadDoc.ModelSpace.AddText(Right(GCJZ, 1), ZZ, 1)
                ElseIf j = 5 Then
                    Obj = acadDoc.ModelSpace.AddText("基", ZZ, 1)
                ElseIf j = 6 Then
                    Obj = acadDoc.ModelSpace.AddText("面", ZZ, 1)
                End If
                Obj.Alignment = AcAlignment.acAlignmentMiddle
                Obj.TextAlignmentPoint = ZZ
                j = j + 1
            Loop While j <= 6

        End If
        ' The "起点距(米)" axis title is centred horizontally, 2 units below Z_MIN.
        ZZ(0) = 10 * (ID_L - 1) + (ID_L - 1) * (H_MAX - H_MIN) / h_beishu + H_MIN / h_beishu + (H_MAX - H_MIN) / (2 * h_beishu)
        ZZ(1) = -7 * (ID_H - 1) - (ID_H - 1) * (Z_MAX - Z_MIN) / z_beishu + Z_MIN / z_beishu - 2
        ZZ(2) = 0
        Obj = acadDoc.ModelSpace.AddText("起点距(米)", ZZ, 0.5) '添加起点距文字
        Obj.Alignment = AcAlignment.acAlignmentMiddle
        Obj.TextAlignmentPoint = ZZ
        Obj.Update()

        '*****以下标注横向比例尺*****
        Dim Dmbg_Points(0 To 5) As Double  '横向比例尺标注多段线
        Dim Dmbg_Pline As Object  '极坐标求得的点
        Dim ZX(0 To 2) As Double '文字的起点

        ' Anchor for the horizontal scale mark, 1.3 units left of the grid's right edge and 1.5
        ' below Z_MIN.
        ZX(0) = 10 * (ID_L - 1) + (ID_L - 1) * (H_MAX - H_MIN) / h_beishu + H_MAX / h_beishu - 1.3
        ZX(1) = -7 * (ID_H - 1) - (ID_H - 1) * (Z_MAX - Z_MIN) / z_beishu + Z_MIN / z_beishu - 1.5
        ZX(2) = 0


        ' The mark runs from a point 5 units left (180°) to the anchor, then to a short stroke 0.7
        ' units away at 165°.
        Dmbg_Pline = GetPointAR(ZX, dtr(180), 5) '标注第一个点
        Dmbg_Points(0) = Dmbg_Pline(0)
        Dmbg_Points(1) = Dmbg_Pline(1)
        Dmbg_Points(2) = ZX(0) '记录文字的起点
        Dmbg_Points(3) = ZX(1)

        Dmbg_Pline = GetPointAR(ZX, dtr(165), 0.7) '标注第二个点

        Dmbg_Points(4) = Dmbg_Pline(0)
        Dmbg_Points(5) = Dmbg_Pline(1)

        AddLWPline(Dmbg_Points, 0)


        ZX(0) = 10 * (ID_L - 1) + (ID_L - 1) * (H_MAX - H_MIN) / h_beishu + H_MAX / h_beishu - 2
        ZX(1) = -7 * (ID_H - 1) - (ID_H - 1) * (Z_MAX - Z_MIN) / z_beishu + Z_MIN / z_beishu - 2.3
        ZX(2) = 0

        ' Horizontal scale caption, e.g. LX = 5 gives "比例尺 1:500". It is right-aligned 2 units
        ' left of the right edge and 2.3 below Z_MIN.
        Obj = acadDoc.ModelSpace.AddText("比例尺 1:" + CStr(LX) + "00", ZX, 0.5) '添加比例尺对象
        Obj.Alignment = AcAlignment.acAlignmentRight '文字靠右对齐
        Obj.TextAlignmentPoint = ZX '设定文字基准点

    End Function

    ''' <summary>
    ''' Maps the ARGB integers of the colors noted beside each branch to AutoCAD color indices. Any
    ''' other value returns 0.
    ''' </summary>
    Public Function GETCAD_COLOR(ByVal vb_COLOR As Integer) As Integer

        Dim CAD_COLOR As Integer
        If vb_COLOR = -65536 Then '红
            CAD_COLOR = 1
        ElseIf vb_COLOR = -256 Then '黄
            CAD_COLOR = 2
        ElseIf vb_COLOR = -16744448 Then '绿
            CAD_COLOR = 3
        ElseIf vb_COLOR = -16711681 Then '青
            CAD_COLOR = 4
        ElseIf vb_COLOR = -16776961 Then '蓝
            CAD_COLOR = 5
        ElseIf vb_COLOR = -65281 Then '洋红
            CAD_COLOR = 6
        ElseIf vb_COLOR = -1 Then '白
            CAD_COLOR = 7
        ElseIf vb_COLOR = -5395027 Then '灰
            CAD_COLOR = 253
        ElseIf vb_COLOR = -10790053 Then '深灰
            CAD_COLOR = 251
        End If
        GETCAD_COLOR = CAD_COLOR
    End Function


    ''' <summary>
    ''' Returns the point at distance length and angle (in radians) from ptbase, with Z forced to 0.
    ''' Example: base (0,0), angle dtr(270), length 2.5 gives about (0, −2.5).
    ''' </summary>
    Function GetPointAR(ByRef ptbase() As Double, ByRef angle As Double, ByRef length As Double)
        Dim POINT(0 To 2) As Double
        POINT(0) = ptbase(0) + length * Math.Cos(angle)
        POINT(1) = ptbase(1) + length * Math.Sin(angle)
        POINT(2) = 0
        GetPointAR = POINT
    End Function


    '将角度转化为弧度制
    Function dtr(ByVal a As Double) As Double
        ' Example: dtr(90) = 0.5 × 3.1415926 ≈ 1.5708.
        dtr = (a / 180) * pi
    End Function

    ''' <summary>
    ''' Adds a lightweight polyline from flat X,Y pairs with the given constant width and returns
    ''' it.
    ''' </summary>
    Function AddLWPline(ByRef pt() As Double, ByRef width As Double) As AutoCAD.AcadLWPolyline
        ' The coordinate count must be even. An odd count shows a message and returns Nothing
        ' without drawing.
        If ((UBound(pt) + 1) Mod 2) <> 0 Then
            MsgBox("绘多段线的数组元数个数必须为偶数!")
            Exit Function
        End If
        Dim lwpline As AutoCAD.AcadLWPolyline
        lwpline = acadDoc.ModelSpace.AddLightWeightPolyline(pt)
        lwpline.ConstantWidth = width
        lwpline.Update()
        AddLWPline = lwpline
    End Function



    '返回指定名称的图层，不存在时新建，并设定颜色
    Public Function CreateLayer(ByVal name As String, ByVal color As Integer) As AutoCAD.AcadLayer
        Dim oLayer As AutoCAD.AcadLayer = Nothing
        For Each layer As AutoCAD.AcadLayer In acadDoc.Layers
            If StrComp(layer.Name, name) = 0 Then oLayer = layer
        Next
        If oLayer Is Nothing Then oLayer = acadDoc.Layers.Add(name)
        oLayer.color = color
        CreateLayer = oLayer
    End Function

    '以两个对角点绘制封闭的矩形多段线
    Public Function AddRectangle(ByVal corner1() As Double, ByVal corner2() As Double) As AutoCAD.AcadLWPolyline
        ' Lists five vertices, returning to corner1 at the end so the outline closes without
        ' setting the polyline's Closed property.
        Dim pts() As Double = {corner1(0), corner1(1), corner2(0), corner1(1), corner2(0), corner2(1), corner1(0), corner2(1), corner1(0), corner1(1)}
        AddRectangle = acadDoc.ModelSpace.AddLightWeightPolyline(pts)
    End Function
End Module
