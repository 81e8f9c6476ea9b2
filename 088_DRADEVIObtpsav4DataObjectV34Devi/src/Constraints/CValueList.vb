' Typed list of CValueInf on CollectionBase, used as the ValueList of targets and triggers. Copy
' copies each entry in order, and Equals needs equal counts and pairwise-equal entries.
Namespace Constraints
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV34.Device.Constraints")> Public Class CValueList
    Inherits CollectionBase

#Region "コレクション定義"
    Default Public Property Item(ByVal index As Integer) As CValueInf
        Get
            ' The cast fails with InvalidCastException only if some other type was stored, which
            ' the typed setter and Add prevent.
            Return CType(List(index), CValueInf)
        End Get
        Set(ByVal value As CValueInf)
            List(index) = value
        End Set
    End Property

    Public Function Add(ByVal value As CValueInf) As Integer
        Return (List.Add(value))
    End Function

    ''' <summary>
    ''' Uses Object.Equals, which CValueInf does not override, so only the same instance is found;
    ''' -1 means not found.
    ''' </summary>
    Public Function IndexOf(ByVal value As CValueInf) As Integer
        Return (List.IndexOf(value))
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CValueInf)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As CValueInf)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As CValueInf) As Boolean
        Return (List.Contains(value))
    End Function
#End Region

#Region "コピー/比較"
    ''' <summary>
    ''' クラスの内容をコピーする
    ''' </summary>
    ''' <returns>コピーした該当クラスのコピー</returns>
    Public Function Copy() As CValueList
        Dim dstCls As New CValueList
        Dim i As Integer
        For i = 0 To Me.Count - 1
            ' An empty list yields a new empty list.
            dstCls.Add(Me(i).Copy())
        Next
        Return dstCls
    End Function
    ''' <summary>
    ''' クラスの内容を比較する
    ''' </summary>
    ''' <param name="objInfo">比較するデータ</param>
    ''' <returns>同一か</returns>
    Public Overloads Function Equals(ByVal objInfo As CValueList) As Boolean
        ' A Nothing list gives False, a count difference gives False, and two empty lists are
        ' equal.
        If objInfo Is Nothing Then Return False
        If objInfo.Count <> Me.Count Then Return False
        Dim i As Integer
        For i = 0 To Me.Count - 1
            If Not (objInfo(i).Equals(Me(i))) Then Return False
        Next
        Return True
    End Function
#End Region

End Class
End Namespace
