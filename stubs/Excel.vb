' Stand-in for Excel's automation object ("Excel.Application"); the host program cannot be had
' here. Only the members Frm_excel calls. It holds the cells of each sheet and writes each cell
' set, and each change of Visible, to standard output.
Imports System.Runtime.InteropServices

Namespace Excel

    <ProgId("Excel.Application")>
    Public Class Application
        Private m_visible As Boolean

        Public ReadOnly Property Workbooks As New Workbooks

        Public Property Visible As Boolean
            Get
                Return m_visible
            End Get
            Set(value As Boolean)
                m_visible = value
                Console.WriteLine("Excel: Visible " & value)
            End Set
        End Property
    End Class

    Public Class Workbooks
        Public Function Add() As Workbook
            Return New Workbook
        End Function
    End Class

    Public Class Workbook
        Private ReadOnly m_sheets As New Dictionary(Of Integer, Worksheet)

        Public ReadOnly Property Worksheets(index As Integer) As Worksheet
            Get
                ' Asking for a sheet number that does not exist makes a new empty sheet in this
                ' stub, unlike Excel, which raises an error for an index beyond its sheets.
                If Not m_sheets.ContainsKey(index) Then m_sheets(index) = New Worksheet
                Return m_sheets(index)
            End Get
        End Property
    End Class

    Public Class Worksheet
        Private ReadOnly m_cells As New Dictionary(Of String, Range)

        Public ReadOnly Property Cells(row As Integer, column As Integer) As Range
            Get
                Dim key = row & "," & column
                If Not m_cells.ContainsKey(key) Then m_cells(key) = New Range(row, column)
                Return m_cells(key)
            End Get
        End Property
    End Class

    Public Class Range
        Private ReadOnly m_row, m_column As Integer
        Private m_value As Object

        Friend Sub New(row As Integer, column As Integer)
            m_row = row
            m_column = column
        End Sub

        Public Property Value As Object
            Get
                Return m_value
            End Get
            Set(v As Object)
                m_value = v
                Console.WriteLine("Excel: cell(" & m_row & "," & m_column & ") = " & CStr(v))
            End Set
        End Property
    End Class

End Namespace
