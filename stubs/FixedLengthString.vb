' Stand-in for the VB6 compatibility library's FixedLengthString, which is not to be had here.
' Holds a string that is always kept at the length it was made with.
Namespace Microsoft.VisualBasic.Compatibility.VB6
    Public Class FixedLengthString
        Private ReadOnly m_length As Integer
        Private m_value As String

        Public Sub New(ByVal length As Integer)
            m_length = length
            Value = ""
        End Sub

        Public Property Value() As String
            Get
                Return m_value
            End Get
            Set(ByVal v As String)
                If v Is Nothing Then v = ""
                m_value = If(v.Length >= m_length, v.Substring(0, m_length), v.PadRight(m_length))
            End Set
        End Property
    End Class
End Namespace
