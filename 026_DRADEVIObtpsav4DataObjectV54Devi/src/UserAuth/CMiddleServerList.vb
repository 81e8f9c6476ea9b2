' Typed list of CMiddleServerControl entries built on CollectionBase, whose typed members only
' cast or pass values through to the inner List. Copy and Equals work element by element, relying
' on each entry's own Copy and Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter

Namespace UserAuth
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV54.Device.UserAuth")> _
Public Class CMiddleServerList
    Inherits System.Collections.CollectionBase

#Region " Collectionֳ݊メ"

    Default Property Item(ByVal index As Integer) As CMiddleServerControl
        Get
            ' An index outside 0 to Count - 1 makes CollectionBase throw
            ' ArgumentOutOfRangeException.
            Return CType(MyBase.List(index), CMiddleServerControl)
        End Get
        Set(ByVal value As CMiddleServerControl)
            MyBase.List(index) = value
        End Set
    End Property

    Public Function Add(ByVal value As CMiddleServerControl) As Integer
        Return MyBase.List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As CMiddleServerControl) As Integer
        Return MyBase.List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CMiddleServerControl)
        MyBase.List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CMiddleServerControl)
        MyBase.List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CMiddleServerControl) As Boolean
        Return MyBase.List.Contains(value)
    End Function

#End Region

  
    Public Function Copy() As CMiddleServerList
        ' An empty list yields a new empty list.
        Dim result As New CMiddleServerList
        For index As Integer = 0 To Count - 1
            result.Add(Item(index).Copy)
        Next
        Return result
    End Function

    ''' <summary>
    ''' Order matters: lists holding A, B and B, A have equal counts but fail at index 0; Nothing or
    ''' a different Count returns False before any element is compared.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CMiddleServerList) As Boolean
        If objInfo Is Nothing Then Return False
        If objInfo.Count <> Me.Count Then Return False
        For index As Integer = 0 To Count - 1
            If objInfo.Item(index).Equals(Me.Item(index)) = False Then
                Return False
            End If
        Next
        Return True
    End Function

End Class
End Namespace
