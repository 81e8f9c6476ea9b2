' A typed CollectionBase list of CConstraintsDataInf. Each wrapper casts through the untyped inner
' list, Copy builds a new list of element copies in the same order, and Equals compares two lists
' position by position.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Constraints

<System.Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device")> Public Class CConstraintsDataList
    Inherits CollectionBase

    ''' <summary>
    ''' CollectionBase throws ArgumentOutOfRangeException for an index outside 0 to Count-1.
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CConstraintsDataInf
        Get
            Return CType(MyBase.List.Item(index), CConstraintsDataInf)
        End Get
        Set(ByVal Value As CConstraintsDataInf)
            MyBase.List.Item(index) = CType(Value, CConstraintsDataInf)
        End Set
    End Property

    ''' <summary>
    ''' Returns the index the item was stored at, which equals the Count before the add.
    ''' </summary>
    Public Function Add(ByVal value As CConstraintsDataInf) As Integer
        Return MyBase.List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As CConstraintsDataInf) As Integer
        Return MyBase.List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CConstraintsDataInf)
        MyBase.List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CConstraintsDataInf)
        MyBase.List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CConstraintsDataInf) As Boolean
        Return MyBase.List.Contains(value)
    End Function

    Public Function Copy() As CConstraintsDataList
        Dim obj As CConstraintsDataList
        Dim lp As Integer

        obj = New CConstraintsDataList()
        For lp = 0 To Me.Count - 1 Step 1
            obj.Add(Me.Item(lp).Copy())
        Next

        Return obj
    End Function

    ''' <summary>
    ''' A different Count returns False before any element is compared. Two empty lists are equal,
    ''' but the same items in another order are not.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CConstraintsDataList) As Boolean
        Dim lp As Integer

        If objInfo Is Nothing Then Return False

        If objInfo.Count <> Me.Count Then Return False
        For lp = 0 To Me.Count - 1 Step 1
            If objInfo.Item(lp).Equals(Me.Item(lp)) = False Then Return False
        Next

        Return True
    End Function
End Class
