' Strongly typed list of CConsumable items built on CollectionBase, whose inner List stores the
' items and checks index bounds. The typed members pass straight to List and cast on read. Copy
' and Equals walk the items by index, so cloning goes item by item and comparison depends on
' order, with the per-item work done by CConsumable.
Imports System.Collections
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminInfo.Comsumable

Namespace AdminInfo
<XmlType(Namespace:="DataObjectV322.Device.AdminInfo")> _
Public Class CConsumableList
    Inherits CollectionBase


#Region "Property"

    ''' <summary>
    ''' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from CollectionBase.
    ''' </summary>
    Public Default Property Item(ByVal index As Integer) As CConsumable
        Get
            Return CType(List(index), CConsumable)
        End Get
        Set(ByVal value As CConsumable)
            List(index) = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Returns the zero-based slot of the new item, e.g. 2 when the list already held two items.
    ''' </summary>
    Public Function Add(ByVal value As CConsumable) As Integer
        Dim obj As Integer
        obj = List.Add(value)
        Return obj
    End Function

    ''' <summary>
    ''' IndexOf, Remove and Contains match through Object.Equals, which CConsumable does not
    ''' override, so they find the same instance, not an equal copy.
    ''' </summary>
    Public Function IndexOf(ByVal value As CConsumable) As Integer
        Dim obj As Integer
        obj = List.IndexOf(value)
        Return obj
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CConsumable)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CConsumable)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CConsumable) As Boolean
        Dim obj As Boolean
        obj = List.Contains(value)
        Return obj
    End Function

    Public Function Copy() As CConsumableList
        Dim obj As CConsumableList = New CConsumableList()
        For i As Integer = 0 To Count - 1
            ' Each item is cloned by CConsumable.Copy, so the new list shares no item objects; a
            ' Nothing item throws here.
            obj.Add(Me.Item(i).Copy)
        Next
        Return obj
    End Function

    Public Function Equals(ByVal objInfo As CConsumableList) As Boolean
        If objInfo Is Nothing Then Return False
        ' A count mismatch returns False before any item is compared; two empty lists compare
        ' equal.
        If Not objInfo.Count.Equals(Count) Then
            Return False
        Else

            For i As Integer = 0 To Count - 1
                ' The other list's item is the receiver, so it must not be Nothing.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            Return True
        End If
    End Function
End Class
End Namespace
