' Keeps an ordered, typed list of Constraints.CConstraintsDataInf entries on top of
' CollectionBase. Copy builds a new list from each entry's own Copy, keeping the order, and Equals
' compares the entries by position.
Option Explicit On
Option Strict On

<System.Xml.Serialization.XmlType(Namespace:="DataObjectV51.Device")> Public Class CConstraintsDataList
    Inherits System.Collections.CollectionBase

    Default Public Property Item(ByVal index As Integer) As Constraints.CConstraintsDataInf
        Get
            Return CType(List(index), Constraints.CConstraintsDataInf)
        End Get
        Set(ByVal value As Constraints.CConstraintsDataInf)
            List(index) = value
        End Set
    End Property
    Public Function Add(ByVal value As Constraints.CConstraintsDataInf) As Integer
        Return List.Add(value)
    End Function
    ''' <summary>
    ''' IndexOf, Remove and Contains match through Object.Equals(Object) in the inner list, not
    ''' through a typed Equals.
    ''' </summary>
    Public Function IndexOf(ByVal value As Constraints.CConstraintsDataInf) As Integer
        Return List.IndexOf(value)
    End Function
    Public Sub Insert(ByVal index As Integer, ByVal value As Constraints.CConstraintsDataInf)
        List.Insert(index, value)
    End Sub
    Public Sub Remove(ByVal value As Constraints.CConstraintsDataInf)
        List.Remove(value)
    End Sub
    Public Function Contains(ByVal value As Constraints.CConstraintsDataInf) As Boolean
        Return List.Contains(value)
    End Function

    Public Function Copy() As CConstraintsDataList

        'インスタンス生成
        Dim retObj As CConstraintsDataList
        retObj = New CConstraintsDataList()

        '複製処理
        Dim i As Integer
        For i = 0 To Count - 1
            retObj.Add(Item(i).Copy())
        Next

        Return retObj

    End Function

    ''' <summary>
    ''' Nothing or a different count gives False; otherwise the entries at each index must match, so
    ''' the same entries in another order compare unequal.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CConstraintsDataList) As Boolean

        '構造複合体
        If objInfo Is Nothing Then
            Return False
        ElseIf objInfo.Count <> Count Then
            Return False
        Else

            Dim i As Integer
            For i = 0 To Count - 1
                If objInfo.Item(i).Equals(Item(i)) = False Then Return False
            Next

        End If

        '同一データ
        Return True

    End Function

End Class
