Imports System.Xml.Serialization

Namespace Constraints
''' <summary>
''' CTargetList Class ()<br/>
''' </summary>
<XmlType(Namespace:="DataObjectV42.Device.Constraints")> _
Public Class CTargetList
    Inherits CollectionBase

#Region " Constructor "
    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <remarks>
    ''' Initialization of constructor.
    ''' </remarks>
    Public Sub New()

    End Sub
#End Region

    ''' <summary>Access list by using index</summary>
    Default Public Property Item(ByVal index As Integer) As CTargetInf
        Get
            ' Throws ArgumentOutOfRangeException when index is outside 0 to Count - 1.
            Return List(index)
        End Get
        Set(ByVal value As CTargetInf)
            List(index) = value
        End Set
    End Property

    ''' <summary>Add items to the list</summary>
    ''' <param name="value">Value of the item</param>
    ''' <returns>The index of the value</returns>
    Public Function Add(ByVal value As CTargetInf) As Integer
        ' Returns the index of the added item, which is the old Count. XmlSerializer relies on
        ' this public Add and the Integer indexer. A Nothing entry is accepted but makes Copy and
        ' Equals throw.
        Return List.Add(value)
    End Function

    ''' <summary>Get the index of the item</summary>
    ''' <param name="value">The inquired value</param>
    ''' <returns>The inquired value&#39s index</returns>
    Public Function IndexOf(ByVal value As CTargetInf) As Integer
        ' IndexOf, Contains and Remove match by Object.Equals, not by the typed overload below. An
        ' equal copy of a target is therefore not found.
        Return List.IndexOf(value)
    End Function

    ''' <summary>Insert value at a specified index</summary>
    ''' <param name="index">Inserted position</param>
    ''' <param name="value">Inserted value</param>
    Public Sub Insert(ByVal index As Integer, ByVal value As CTargetInf)
        ' index may range from 0 to Count; any other value throws ArgumentOutOfRangeException.
        List.Insert(index, value)
    End Sub

    ''' <summary>Remove value from the list</summary>
    ''' <param name="value">removed value</param>
    Public Sub Remove(ByVal value As CTargetInf)
        ' Throws ArgumentException when the value is not in the list.
        List.Remove(value)
    End Sub

    ''' <summary>Check whether the list contains the value</summary>
    ''' <param name="value">checked value</param>
    ''' <returns>whether the list contains the value</returns>
    Public Function Contains(ByVal value As CTargetInf) As Boolean
        Return List.Contains(value)
    End Function

    ''' <summary>　new instance and copy of datas</summary>
    ''' <returns>copied class</returns>
    Public Function Copy() As CTargetList
        Dim objNew As New CTargetList()
        ' A deep copy: each target is copied through its own Copy.
        For i As Integer = 0 To Me.Count - 1
            objNew.Add(Me.Item(i).Copy)
        Next
        Return objNew
    End Function

    ''' <summary>
    '''　objInfo を判別する事により比較の一致を判別します。<br/>
    '''　判別に使用する項目：<br/>
    '''　・<br/>
    ''' </summary>
    ''' <param name="objInfo">比較されるオブジェクト</param>
    ''' <returns>
    ''' True  : 一致<br/>
    ''' False : 不一致
    ''' </returns>
    Public Overloads Function Equals(ByVal objInfo As CTargetList) As Boolean
        ' A missing list compares unequal rather than throwing.
        If objInfo Is Nothing Then
            Return False
        End If
        If objInfo.Count <> Me.Count Then
            Return False
        End If

        ' Items are compared pairwise in index order, so the same targets in a different order are
        ' unequal. Two empty lists are equal.
        For i As Integer = 0 To Me.Count - 1
            If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                Return False
            End If
        Next
        Return True

    End Function

End Class
End Namespace
