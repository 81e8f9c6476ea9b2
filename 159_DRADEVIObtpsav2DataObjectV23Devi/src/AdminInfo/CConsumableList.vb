' Typed wrapper over CollectionBase that holds CConsumable items in order for XML serialization.
' The members forward to the inner List with the element type fixed. Copy adds a deep,
' element-wise copy, and Equals adds an order-sensitive comparison.
Namespace AdminInfo
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV23.Device.AdminInfo")> _
Public Class CConsumableList
    Inherits System.Collections.CollectionBase

    ''' <summary>
    ''' The index must be in the range 0 to Count-1, or the base list throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.Comsumable.CConsumable
        Get
            Return CType(List(index), DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.Comsumable.CConsumable)
        End Get
        Set(ByVal value As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.Comsumable.CConsumable)
            List(index) = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the index at which the item was placed, which is the old Count.
    ''' </summary>
    Public Function Add(ByVal value As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.Comsumable.CConsumable) As Integer
        Return List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.Comsumable.CConsumable) As Integer
        Return List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.Comsumable.CConsumable)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.Comsumable.CConsumable)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.Comsumable.CConsumable) As Boolean
        Return List.Contains(value)
    End Function

    ''' <summary>
    ''' Each element is copied through its own Copy, so a Nothing entry would stop the copy with
    ''' NullReferenceException.
    ''' </summary>
    Public Function Copy() As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.CConsumableList
        Dim objNewInfo As New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.CConsumableList
        For loop1 As Integer = 0 To Count - 1
            objNewInfo.Add(Me.Item(loop1).Copy())
        Next
        Return objNewInfo
    End Function

    ''' <summary>
    ''' Nothing gives False; otherwise the counts must match and items are compared pairwise by
    ''' position, so the same items in a different order are unequal.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminInfo.CConsumableList) As Boolean
        If objInfo Is Nothing Then
            Return False
        End If
        If objInfo.Count <> Me.Count Then
            Return False
        End If
        For loop1 As Integer = 0 To Count - 1
            If Not objInfo.Item(loop1).Equals(Me.Item(loop1)) Then
                Return False
            End If
        Next
        Return True
    End Function
End Class
End Namespace
