' A strongly typed list of Constraints.CConstraintsDataInf built on CollectionBase, with an
' element-wise Copy and an order-sensitive Equals. Every typed member forwards to the base List,
' so CollectionBase supplies the index checks and exceptions.
Imports System.Xml.Serialization

<XmlType(Namespace:="DataObjectV515s.Device")> _
Public Class CConstraintsDataList
    Inherits CollectionBase

    Public Sub New()
        MyBase.New()
    End Sub

    ' Property of index.
    Default Public Property Item(ByVal index As Integer) As Constraints.CConstraintsDataInf
        Get
            ' An index outside 0 to Count - 1 makes the base list throw
            ' ArgumentOutOfRangeException.
            Return DirectCast(MyBase.List(index), Constraints.CConstraintsDataInf)
        End Get
        Set(ByVal value As Constraints.CConstraintsDataInf)
            MyBase.List(index) = value
        End Set
    End Property


    ' Add
    Public Function Add(ByVal value As Constraints.CConstraintsDataInf) As Integer
        Return (MyBase.List.Add(value))
    End Function

    ' Indexof
    Public Function IndexOf(ByVal value As Constraints.CConstraintsDataInf) As Integer
        Return (MyBase.List.IndexOf(value))
    End Function

    ' Insert
    Public Sub Insert(ByVal index As Integer, ByVal value As Constraints.CConstraintsDataInf)
        MyBase.List.Insert(index, value)
    End Sub

    ' Remove
    Public Sub Remove(ByVal value As Constraints.CConstraintsDataInf)
        ' CollectionBase throws ArgumentException when value is not in the list.
        MyBase.List.Remove(value)
    End Sub

    ' Contains
    Public Function Contains(ByVal value As Constraints.CConstraintsDataInf) As Boolean
        Return Me.List.Contains(value)
    End Function

    Public Function Copy() As CConstraintsDataList
        Dim setData As New CConstraintsDataList
        With setData
            Dim ni As Integer
            ' The copy keeps element order, and an empty list gives an empty copy.
            For ni = 0 To Count - 1
                .Add(Item(ni).Copy)
            Next
        End With
        Return setData

    End Function

    Public Overloads Function Equals(ByVal objInfo As CConstraintsDataList) As Boolean
        If objInfo Is Nothing Then Return False

        With objInfo
            ' Lists of different lengths fail before any element is compared, and two empty lists
            ' are equal.
            If .Count <> Count Then Return False

            Dim ni As Integer
            For ni = 0 To Count - 1
                ' Elements are compared by position, so the same items in a different order are
                ' unequal.
                If .Item(ni).Equals(Item(ni)) = False Then Return False
            Next
        End With
        Return True
    End Function


End Class
