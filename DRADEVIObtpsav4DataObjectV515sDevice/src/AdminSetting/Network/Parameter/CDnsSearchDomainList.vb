' Keeps an ordered, strongly typed collection of CDnsSearchDomain entries on top of
' CollectionBase, whose inner List does the storage. The typed members cast to that List or
' forward to it. Copy clones every entry into a new list, and Equals compares two lists position
' by position using CDnsSearchDomain.Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    ''' <summary>
    ''' ドメインインスタンスリスト
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
    Public Class CDnsSearchDomainList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        ''' 配列インデックス設定
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <value>セットバリュー</value>
        ''' <returns>バリュー</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CDnsSearchDomain
            Get
                ' The stored object is cast back to CDnsSearchDomain; an index outside 0 to Count
                ' - 1 makes the inner list throw.
                Return CType(List(index), CDnsSearchDomain)
            End Get
            Set(ByVal Value As CDnsSearchDomain)
                List(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' 配列追加
        ''' </summary>
        ''' <param name="value">追加インスタンス</param>
        ''' <returns>配列要素</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CDnsSearchDomain) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' インデックス検索
        ''' </summary>
        ''' <param name="value">配列要素</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CDnsSearchDomain) As Integer
            ' CDnsSearchDomain.Equals takes a CDnsSearchDomain and does not override
            ' Object.Equals, so this finds an entry only by reference. A separate instance with
            ' the same index and domain name returns -1.
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' 配列挿入
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <param name="value">配列要素</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CDnsSearchDomain)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 配列削除
        ''' </summary>
        ''' <param name="value">配列要素</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CDnsSearchDomain)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 配列検索
        ''' </summary>
        ''' <param name="value">配列要素</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CDnsSearchDomain) As Boolean
            ' Like IndexOf, this matches by reference, not by the field comparison in
            ' CDnsSearchDomain.Equals.
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' 配列コピー
        ''' </summary>
        ''' <returns>配列インスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDnsSearchDomainList
            Dim objCopy As New CDnsSearchDomainList()
            For i As Integer = 0 To Me.Count - 1
                ' Each entry is copied through CDnsSearchDomain.Copy, so the new list holds new
                ' instances in the same order instead of sharing entries with this one.
                objCopy.Add(Item(i).Copy())
            Next
            Return objCopy
        End Function

        ''' <summary>
        ''' 配列比較
        ''' </summary>
        ''' <param name="objInfo">インスタンス</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CDnsSearchDomainList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If

            ' Lists of different length are unequal at once, and this check also keeps the loop
            ' below within the range of objInfo.
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For i As Integer = 0 To Me.Count - 1
                ' Order matters: [a, b] and [b, a] are unequal even with the same entries, because
                ' position i of one list is compared only with position i of the other.
                If Not objInfo(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next

            Return True
        End Function

    End Class

End Namespace
