' A typed list of Comsumable.CConsumable items built on CollectionBase. The indexer and Add,
' IndexOf, Insert, Remove and Contains all pass straight to the base list, adding only the
' narrower element type. Copy and Equals work element by element in index order.
Namespace AdminInfo
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV70.Device.AdminInfo")> _
Public Class CConsumableList
    Inherits System.Collections.CollectionBase

    Default Public Property Item(ByVal index As Integer) As Comsumable.CConsumable
        Get
            ' CType throws InvalidCastException if something other than a CConsumable reached the
            ' base list. An index outside 0 to Count-1 throws ArgumentOutOfRangeException.
            Return CType(MyBase.List(index), Comsumable.CConsumable)
        End Get
        Set(ByVal Value As Comsumable.CConsumable)
            MyBase.List(index) = Value
        End Set
    End Property

    Public Function Add(ByVal Value As Comsumable.CConsumable) As Integer
        ' Returns the zero-based position of the new item, which is the old Count.
        Return MyBase.List.Add(Value)
    End Function

    Public Function IndexOf(ByVal Value As Comsumable.CConsumable) As Integer
        Return MyBase.List.IndexOf(Value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal Value As Comsumable.CConsumable)
        MyBase.List.Insert(index, Value)
    End Sub

    Public Sub Remove(ByVal Value As Comsumable.CConsumable)
        MyBase.List.Remove(Value)
    End Sub

    Public Function Contains(ByVal Value As Comsumable.CConsumable) As Boolean
        Return MyBase.List.Contains(Value)
    End Function


#Region "Copy And Equals"
    Public Function Copy() As CConsumableList
        Dim tmpClass As CConsumableList
        tmpClass = New CConsumableList

        For i As Integer = 0 To Me.Count - 1
            ' Each element's own Copy is used, so the new list holds fresh items rather than
            ' shared references; a Nothing element throws here.
            tmpClass.Add(Me.Item(i).Copy)
        Next

        Return tmpClass
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <param name="objInfo">比較対象</param>
    ''' <returns>True:等価 / False:不等価</returns>
    Public Overloads Function Equals(ByVal objInfo As CConsumableList) As Boolean

        If objInfo Is Nothing Then Return False

        ' Lists of different length are unequal at once. Otherwise items are matched by position,
        ' so the same items in a different order compare as unequal.
        If objInfo.Count <> Me.Count Then Return False

        For i As Integer = 0 To Me.Count - 1

            ' The comparison is made from the argument's element against this list's element, and
            ' its meaning is left to that element type's Equals.
            If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                Return False
            End If

        Next

        Return True
    End Function

#End Region
End Class
End Namespace
