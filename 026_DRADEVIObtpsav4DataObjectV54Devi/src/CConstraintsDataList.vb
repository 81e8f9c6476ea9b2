' Wraps CollectionBase as a list that takes CConstraintsDataInf items. It adds a Copy that copies
' each element and an Equals that compares element by element in order.
Imports System.Xml.Serialization

''' <summary>Constraintsデータを扱うコレクション</summary>
<XmlTypeAttribute(Namespace:="DataObjectV54.Device")> _
Public Class CConstraintsDataList
    Inherits System.Collections.CollectionBase

    ''' <summary>インデクサ</summary>
    Default Public Property Item(ByVal Index As Integer) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Constraints.CConstraintsDataInf
        Get
            ' The stored object is cast back to the element type. An index outside 0 to Count - 1
            ' makes the underlying list throw.
            Item = CType(List.Item(Index), DRADEVIO.bt.psa.v4.DataObjectV54.Device.Constraints.CConstraintsDataInf)
        End Get
        Set(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Constraints.CConstraintsDataInf)
            List.Item(Index) = Value
        End Set
    End Property

    ''' <summary>追加</summary>
    Public Function Add(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Constraints.CConstraintsDataInf) As Integer
        ' Returns the index the item was stored at.
        Return (List.Add(Value))
    End Function

    ''' <summary>検索</summary>
    Public Function IndexOf(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Constraints.CConstraintsDataInf) As Integer
        Return (List.IndexOf(Value))
    End Function

    ''' <summary>挿入</summary>
    Public Sub Insert(ByVal Index As Integer, ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Constraints.CConstraintsDataInf)
        List.Insert(Index, Value)
    End Sub

    ''' <summary>削除</summary>
    Public Sub Remove(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Constraints.CConstraintsDataInf)
        List.Remove(Value)
    End Sub

    ''' <summary>包含チェック</summary>
    Public Function Contains(ByVal Value As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Constraints.CConstraintsDataInf) As Boolean
        Return (List.Contains(Value))
    End Function

    ''' <summary>オブジェクトの複製</summary>
    '''<remarks>オブジェクトを複製します。</remarks>
    ''' <returns>複製されたオブジェクト</returns>
    Public Function Copy() As CConstraintsDataList
        Dim copyInfo As CConstraintsDataList
        copyInfo = New CConstraintsDataList

        ' Each element copies itself, so the new list shares no element with this one. A Nothing
        ' element throws here.
        For idx As Integer = 0 To Me.Count - 1
            copyInfo.Add(Me.Item(idx).Copy())
        Next

        Return copyInfo
    End Function

    ''' <summary>オブジェクトの比較</summary>
    '''<remarks>オブジェクトを比較します。</remarks>
    ''' <param name="objInfo">比較するオブジェクト</param>
    ''' <returns>True:等しい False:等しくない</returns>
    Public Overloads Function Equals(ByVal objInfo As CConstraintsDataList) As Boolean
        Dim idx As Integer

        'かくにん
        If objInfo Is Nothing Then Return False
        ' Lists of different lengths are never equal, and this check comes before any element is
        ' compared.
        If objInfo.Count <> Me.Count Then Return False
        For idx = 0 To Me.Count - 1
            ' The comparison goes position by position, so the same items in a different order are
            ' unequal. It calls the other list's element Equals with this list's element as the
            ' argument.
            If objInfo.Item(idx).Equals(Me.Item(idx)) = False Then
                Return False
            End If
        Next

        Return True
    End Function

End Class
