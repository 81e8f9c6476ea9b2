' Holds an ordered, XML-serializable list of strings on top of CollectionBase. It offers typed
' access, an element-wise Copy and a position-by-position Equals. The indexer converts stored
' items with CStr, so values always read back as String.
Imports System.Xml.Serialization

Namespace Address.Parameter
    <XmlType(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CAbbrNoList
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As String
            Get
                Return CStr(List(index))
            End Get
            Set(ByVal Value As String)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As String) As Integer
            Return List.Add(value)
        End Function
        Public Function IndexOf(ByVal value As String) As Integer
            Return List.IndexOf(value)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As String)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As String)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As String) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Strings are immutable, so adding the same references still yields a list whose later
        ''' edits cannot affect this one.
        ''' </summary>
        Public Function Copy() As CAbbrNoList
            Dim objInfo As New CAbbrNoList

            Dim i As Integer
            For i = 0 To Me.Count - 1
                objInfo.Add(Me.Item(i))
            Next

            Return objInfo
        End Function

        ''' <summary>
        ''' Returns False for Nothing or for a different length. Otherwise strings are compared by
        ''' position with String.Equals, which is ordinal and case-sensitive, so ("1","2") and
        ''' ("2","1") differ.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAbbrNoList) As Boolean

            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            Dim i As Integer
            For i = 0 To Me.Count - 1
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next

            Return True
        End Function

    End Class
End Namespace
