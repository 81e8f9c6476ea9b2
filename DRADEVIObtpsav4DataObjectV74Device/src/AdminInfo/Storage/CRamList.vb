' Keeps an ordered, index-addressed collection of memory records on top of CollectionBase, typed
' so that only CRam goes in and out. It adds a deep Copy and an element-by-element Equals, both
' built on the CRam methods of the same names.
Imports System.Xml.Serialization

Namespace AdminInfo.Storage
    <XmlType(Namespace:="DataObjectV74.Device.AdminInfo.Storage")> _
    Public Class CRamList
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As CRam
            Get
                Return DirectCast(List(index), CRam)
            End Get
            Set(ByVal value As CRam)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CRam) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' IndexOf, Remove and Contains match through Object.Equals, which CRam does not override.
        ''' They therefore find that same instance only, not another CRam holding equal values.
        ''' </summary>
        Public Function IndexOf(ByVal value As CRam) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CRam)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CRam)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CRam) As Boolean
            Return (List.Contains(value))
        End Function

        Public Function Copy() As CRamList
            Dim objInfo As CRamList = New CRamList()
            For i As Integer = 0 To Me.Count - 1
                objInfo.Add(Me(i).Copy())
            Next
            Return objInfo
        End Function

        ''' <summary>
        ''' The lists are equal only when the counts match and each pair at the same index passes
        ''' CRam.Equals, so [A,B] and [B,A] differ. An element left as Nothing makes this throw.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CRamList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            Dim i As Integer
            For i = 0 To Me.Count - 1
                If objInfo(i).Equals(Me(i)) = False Then Return False
            Next
            Return True
        End Function
    End Class
End Namespace
