' Typed list of CTargetInf built on CollectionBase, whose protected List holds the items, while
' these members only fix the element type. Copy copies each element in order, and Equals compares
' element by element.
Namespace Constraints
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV34.Device.Constraints")> Public Class CTargetList
    Inherits CollectionBase

#Region "コレクション定義"
    Default Public Property Item(ByVal index As Integer) As CTargetInf
        Get
            Return CType(List(index), CTargetInf)
        End Get
        Set(ByVal value As CTargetInf)
            List(index) = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the index where the item was placed, which is the Count before the call.
    ''' </summary>
    Public Function Add(ByVal value As CTargetInf) As Integer
        Return (List.Add(value))
    End Function

    ''' <summary>
    ''' IndexOf, Remove and Contains use Object.Equals, which CTargetInf only overloads and does not
    ''' override, so they match only the same instance and not an equal copy; IndexOf gives -1 when
    ''' nothing matches.
    ''' </summary>
    Public Function IndexOf(ByVal value As CTargetInf) As Integer
        Return (List.IndexOf(value))
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CTargetInf)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CTargetInf)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CTargetInf) As Boolean
        Return (List.Contains(value))
    End Function
#End Region

#Region "コピー/比較"
    ''' <summary>
    ''' クラスの内容をコピーする
    ''' </summary>
    ''' <returns>コピーした該当クラスのコピー</returns>
    Public Function Copy() As CTargetList
        Dim dstCls As New CTargetList
        Dim i As Integer
        For i = 0 To Me.Count - 1
            dstCls.Add(Me(i).Copy())
        Next
        Return dstCls
    End Function
    ''' <summary>
    ''' クラスの内容を比較する
    ''' </summary>
    ''' <param name="objInfo">比較するデータ</param>
    ''' <returns>同一か</returns>
    Public Overloads Function Equals(ByVal objInfo As CTargetList) As Boolean
        If objInfo Is Nothing Then Return False
        If objInfo.Count <> Me.Count Then Return False
        Dim i As Integer
        For i = 0 To Me.Count - 1
            ' Order matters: the same targets in a different order compare unequal.
            If Not (objInfo(i).Equals(Me(i))) Then Return False
        Next
        Return True
    End Function
#End Region
End Class
End Namespace
