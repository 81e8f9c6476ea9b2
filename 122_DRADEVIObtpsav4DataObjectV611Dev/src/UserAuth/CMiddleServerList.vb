' A strongly typed list of middle-server control entries built on CollectionBase. Each accessor
' passes through to the inner List and casts back on read, so entries keep their insertion order
' and index. Copy and Equals walk the entries by index and hand each entry to its own Copy and
' Equals.
Option Explicit On 
Imports System.Collections
Imports System.Xml.Serialization

Namespace UserAuth
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV611.Device.UserAuth")> _
    Public Class CMiddleServerList
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As UserAuth.Parameter.CMiddleServerControl
            Get
                Return CType(List(index), UserAuth.Parameter.CMiddleServerControl)
            End Get
            Set(ByVal Value As UserAuth.Parameter.CMiddleServerControl)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Returns the zero-based index where the entry landed; for example, it returns 2 when the
        ''' list already held two entries.
        ''' </summary>
        Public Function Add(ByVal value As UserAuth.Parameter.CMiddleServerControl) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As UserAuth.Parameter.CMiddleServerControl) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As UserAuth.Parameter.CMiddleServerControl)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As UserAuth.Parameter.CMiddleServerControl)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As UserAuth.Parameter.CMiddleServerControl) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Each entry is copied through its own Copy, so the new list holds no references to this
        ''' list's entries. An empty list yields an empty copy.
        ''' </summary>
        Public Function Copy() As CMiddleServerList
            Dim objInfo As New CMiddleServerList
            Dim i As Integer = 0
            For i = 0 To Count - 1
                objInfo.Add(Me.Item(i).Copy)
            Next
            Return objInfo
        End Function

        ''' <summary>
        ''' Order matters, so the same entries in a different order compare unequal. A Nothing
        ''' argument or a count mismatch returns False before any entry is touched.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMiddleServerList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            Dim i As Integer = 0
            For i = 0 To Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next
            Return True
        End Function
    End Class
End Namespace
