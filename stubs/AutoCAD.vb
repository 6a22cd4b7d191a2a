' Stand-in for the CAD program's automation library (AutoCAD 2004, "AutoCAD.Application.16"),
' which cannot be had here. Only the types and members the program calls. It keeps the drawing
' in memory and writes one line to standard output for each entity added or deleted and for
' each application call, so a run shows what was drawn. Block files are not read: an exploded
' block reference gives no entities.
Imports System.Globalization
Imports System.Runtime.InteropServices

Namespace AutoCAD

    Public Enum AcColor
        acCyan = 4
        acWhite = 7
    End Enum

    Public Enum AcAlignment
        acAlignmentRight = 2
        acAlignmentMiddle = 4
        acAlignmentMiddleRight = 11
    End Enum

    <ProgId("AutoCAD.Application.16")>
    Public Class AcadApplication
        Private m_visible As Boolean

        Public Sub New()
            ActiveDocument = New AcadDocument(Me)
        End Sub

        Public ReadOnly Property ActiveDocument As AcadDocument

        Public ReadOnly Property Path As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c)

        Public Property Visible As Boolean
            Get
                Return m_visible
            End Get
            Set(value As Boolean)
                m_visible = value
                Log("Visible " & value)
            End Set
        End Property

        Public Sub ZoomAll()
            Log("ZoomAll")
        End Sub

        ''' <summary>
        ''' The VBA project is only logged here and never loaded, unlike AutoCAD, which loads it.
        ''' RunMacro likewise runs nothing.
        ''' </summary>
        Public Sub LoadDVB(fileName As String)
            Log("LoadDVB " & fileName)
        End Sub

        Public Sub RunMacro(macroName As String)
            Log("RunMacro " & macroName)
        End Sub

        Friend Shared Sub Log(text As String)
            Console.WriteLine("AutoCAD: " & text)
        End Sub

        Friend Shared Function Pt(p() As Double, Optional first As Integer = 0) As String
            Return String.Format(CultureInfo.InvariantCulture, "({0:0.###},{1:0.###})", p(first), p(first + 1))
        End Function
    End Class

    Public Class AcadDocument
        Public ReadOnly Property Application As AcadApplication
        Public ReadOnly Property Layers As New AcadLayers
        Public ReadOnly Property ModelSpace As AcadModelSpace
        Public ReadOnly Property ActiveTextStyle As New AcadTextStyle
        Public Property ActiveLayer As AcadLayer

        Friend Sub New(app As AcadApplication)
            Application = app
            ModelSpace = New AcadModelSpace(Me)
            ActiveLayer = Layers.Add("0")
        End Sub

        ''' <summary>
        ''' The command string is only logged, whereas AutoCAD runs it on the command line.
        ''' </summary>
        Public Sub SendCommand(command As String)
            AcadApplication.Log("SendCommand " & command.Replace(Chr(27), "<Esc>"))
        End Sub
    End Class

    Public Class AcadTextStyle
        Public Property BigFontFile As String
    End Class

    Public Class AcadLayer
        Public Property Name As String
        Public Property color As AcColor = AcColor.acWhite
    End Class

    Public Class AcadLayers
        Implements IEnumerable

        Private ReadOnly m_layers As New List(Of AcadLayer)

        ''' <summary>
        ''' Adding a layer name that already exists creates a second layer in this stub, whereas
        ''' AutoCAD returns the existing layer.
        ''' </summary>
        Public Function Add(name As String) As AcadLayer
            Dim layer As New AcadLayer With {.Name = name}
            m_layers.Add(layer)
            Return layer
        End Function

        Public Function Item(name As String) As AcadLayer
            Dim found = m_layers.Find(Function(l) String.Equals(l.Name, name, StringComparison.OrdinalIgnoreCase))
            If found Is Nothing Then Throw New ArgumentException("No layer " & name)
            Return found
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_layers.GetEnumerator()
        End Function
    End Class

    Public MustInherit Class AcadEntity
        Public Property Layer As String
        Friend Space As AcadModelSpace

        Public Sub Delete()
            Space.Remove(Me)
        End Sub

        ''' <summary>
        ''' Empty in this stub, unlike AutoCAD, which redraws the entity.
        ''' </summary>
        Public Sub Update()
        End Sub

        Public MustOverride Overrides Function ToString() As String
    End Class

    Public Class AcadLWPolyline
        Inherits AcadEntity

        Public Property Coordinates As Double()
        Public Property ConstantWidth As Double

        ' Copies the polyline into a grid of rows and columns; the original keeps the first cell.
        Public Function ArrayRectangular(rows As Integer, columns As Integer, levels As Integer,
                                         rowSpacing As Double, columnSpacing As Double, levelSpacing As Double) As Object
            Dim copies As New List(Of AcadEntity)
            For r = 0 To rows - 1
                For c = 0 To columns - 1
                    If r = 0 AndAlso c = 0 Then Continue For
                    Dim xy = CType(Coordinates.Clone(), Double())
                    For k = 0 To xy.Length - 2 Step 2
                        xy(k) += c * columnSpacing
                        xy(k + 1) += r * rowSpacing
                    Next
                    copies.Add(Space.Add(New AcadLWPolyline With {.Coordinates = xy, .ConstantWidth = ConstantWidth}))
                Next
            Next
            Return copies.ToArray()
        End Function

        Public Overrides Function ToString() As String
            Dim points As New List(Of String)
            For k = 0 To Coordinates.Length - 2 Step 2
                points.Add(AcadApplication.Pt(Coordinates, k))
            Next
            Return "LWPolyline " & String.Join(" ", points)
        End Function
    End Class

    Public Class AcadText
        Inherits AcadEntity

        Public Property TextString As String
        Public Property InsertionPoint As Double()
        Public Property Height As Double
        Public Property Alignment As AcAlignment
        Private m_alignmentPoint As Double()

        ''' <summary>
        ''' Setting this only stores a copy, and InsertionPoint keeps its first value. In AutoCAD, a
        ''' non-left Alignment makes the alignment point move the text.
        ''' </summary>
        Public Property TextAlignmentPoint As Object
            Get
                Return m_alignmentPoint
            End Get
            Set(value As Object)
                m_alignmentPoint = CType(CType(value, Double()).Clone(), Double())
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return "Text """ & TextString & """ at " & AcadApplication.Pt(InsertionPoint)
        End Function
    End Class

    Public Class AcadBlockReference
        Inherits AcadEntity

        Public Property Name As String
        Public Property InsertionPoint As Double()

        Public Function Explode() As Object
            Return New AcadEntity() {}
        End Function

        Public Overrides Function ToString() As String
            Return "BlockReference " & Name & " at " & AcadApplication.Pt(InsertionPoint)
        End Function
    End Class

    Public Class AcadModelSpace
        Private ReadOnly m_document As AcadDocument
        Private ReadOnly m_entities As New List(Of AcadEntity)

        Friend Sub New(document As AcadDocument)
            m_document = document
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return m_entities.Count
            End Get
        End Property

        Public Function Item(index As Integer) As AcadEntity
            Return m_entities(index)
        End Function

        Public Function AddLightWeightPolyline(points As Double()) As AcadLWPolyline
            Return Add(New AcadLWPolyline With {.Coordinates = CType(points.Clone(), Double())})
        End Function

        Public Function AddText(text As String, point As Double(), height As Double) As AcadText
            Return Add(New AcadText With {.TextString = text, .InsertionPoint = CType(point.Clone(), Double()), .Height = height})
        End Function

        Public Function InsertBlock(point As Double(), name As String, xScale As Double, yScale As Double,
                                    zScale As Double, rotation As Double) As AcadBlockReference
            ' The scale factors and rotation are ignored in this stub, whereas AutoCAD applies
            ' them to the inserted block.
            Return Add(New AcadBlockReference With {.Name = name, .InsertionPoint = CType(point.Clone(), Double())})
        End Function

        Friend Function Add(Of T As AcadEntity)(entity As T) As T
            entity.Layer = m_document.ActiveLayer.Name
            entity.Space = Me
            m_entities.Add(entity)
            AcadApplication.Log("add " & entity.ToString() & " layer=" & entity.Layer)
            Return entity
        End Function

        Friend Sub Remove(entity As AcadEntity)
            m_entities.Remove(entity)
            AcadApplication.Log("delete " & entity.ToString())
        End Sub
    End Class

End Namespace
