' Typed list of constraint data entries built on CollectionBase. Each member forwards to the
' inherited List and casts entries back on read. Copy and Equals work element by element in index
' order.
Imports System.Xml.Serialization

<XmlType(Namespace:="DataObjectV62.Device")> _
Public Class CConstraintsDataList
    Inherits CollectionBase
    Default Public Property Item(ByVal index As Integer) As Constraints.CConstraintsDataInf
        Get
            Return CType(List(index), Constraints.CConstraintsDataInf)
        End Get
        Set(ByVal Value As Constraints.CConstraintsDataInf)
            List(index) = Value
        End Set
    End Property

    Public Function Add(ByVal value As Constraints.CConstraintsDataInf) As Integer
        Return (List.Add(value))
    End Function

    Public Function IndexOf(ByVal value As Constraints.CConstraintsDataInf) As Integer
        ' IList.IndexOf returns -1 when the entry is not in the list.
        Return (List.IndexOf(value))
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As Constraints.CConstraintsDataInf)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As Constraints.CConstraintsDataInf)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As Constraints.CConstraintsDataInf) As Boolean
        Return (List.Contains(value))
    End Function

    ''' <summary>
    ''' コピーメソッド
    ''' </summary>
    ''' <returns>コピーされたCConstraintsDataListオブジェクト</returns>
    Public Function Copy() As CConstraintsDataList
        '新しいインスタンスを作成する
        Dim myObj As New CConstraintsDataList()
        For cnt As Integer = 0 To Me.Count - 1
            ' Each element is copied through its own Copy, so the list must hold no Nothing
            ' entries.
            myObj.Add(Item(cnt).Copy())
        Next
        Return myObj
    End Function

    ''' <summary>
    ''' 全てのパラメーター情報が一致するか確認する
    ''' </summary>
    ''' <param name="objInfo">管理情報</param>
    ''' <returns>True：一致　False：不一致</returns>
    Public Overloads Function Equals(ByVal objInfo As CConstraintsDataList) As Boolean

        ' Nothing and lists of a different length are unequal. Otherwise elements are compared
        ' pairwise by index, so the same entries in another order make the lists unequal.
        If objInfo Is Nothing Then
            Return False
        End If

        If objInfo.Count <> Me.Count Then
            Return False
        End If

        For cnt As Integer = 0 To Me.Count - 1
            If objInfo.Item(cnt).Equals(Me.Item(cnt)) = False Then
                Return False
            End If
        Next


        Return True

    End Function

End Class
