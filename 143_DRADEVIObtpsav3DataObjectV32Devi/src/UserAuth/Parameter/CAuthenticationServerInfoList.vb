' Wraps CollectionBase as a typed, ordered list of CAuthenticationServerInfo entries, with a deep
' Copy, element-by-element Equals, and checks that report whether any entry is in error or edited.
' Every member goes through the base List, so CollectionBase's validation applies to every
' addition and replacement.
Namespace UserAuth.Parameter
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV32.Device.UserAuth.Parameter")> Public Class CAuthenticationServerInfoList
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As CAuthenticationServerInfo
            Get
                ' Casts back from Object. An index outside 0 to Count-1 throws
                ' ArgumentOutOfRangeException from the underlying list.
                Return CType(List(index), CAuthenticationServerInfo)
            End Get
            Set(ByVal value As CAuthenticationServerInfo)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' 認証サーバーの情報を追加する
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CAuthenticationServerInfo) As Integer
            ' Returns the position of the new entry; CollectionBase rejects Nothing with
            ' ArgumentNullException.
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' 認証サーバーの情報のindexを取得する
        ''' </summary>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CAuthenticationServerInfo) As Integer
            ' Lookups use Object.Equals, and CAuthenticationServerInfo only adds a typed Equals
            ' overload. So IndexOf, Contains and Remove match the same instance, not a copy with
            ' equal values, and IndexOf returns -1 when the instance is absent.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' 認証サーバーの情報を挿入する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CAuthenticationServerInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 認証サーバーの情報を削除する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CAuthenticationServerInfo)
            ' CollectionBase throws ArgumentException when the value is not in the list.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 認証サーバーの情報を含んでいるかどうかを判定する
        ''' </summary>
        ''' <param name="value">判定する認証サーバーの情報</param>
        ''' <returns>値</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CAuthenticationServerInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' インスタンスの複製を生成する
        ''' </summary>
        ''' <returns>複製されたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAuthenticationServerInfoList
            ' Each entry goes through its own Copy, so the new list shares no entry objects with
            ' this one and keeps the same order.
            Dim objInfo As New CAuthenticationServerInfoList

            For index As Integer = 0 To Me.Count - 1
                objInfo.Add(Me.Item(index).Copy)
            Next

            Return objInfo
        End Function

        ''' <summary>
        ''' インスタンスが持つすべてのプロパティの値が等しいかを比較する
        ''' </summary>
        ''' <param name="objInfo">比較対象インスタンス</param>
        ''' <returns>True  :すべてのプロパティの値が等しい False :少なくともひとつのプロパティの値が異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAuthenticationServerInfoList) As Boolean
            ' Order matters: the same entries in a different order compare unequal. Each pair uses
            ' the entry's typed Equals, which ignores EditFlag.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For index As Integer = 0 To objInfo.Count - 1
                If Not objInfo.Item(index).Equals(Me.Item(index)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' エラーのセットがあるかを判定
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' True as soon as one entry is in an error state; an empty list gives False.
            For index As Integer = 0 To Me.Count - 1
                If Me.Item(index).IsError Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' 編集されているかを判定
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' True as soon as one entry is Modified, Appended or Deleted; an empty list gives
            ' False.
            For index As Integer = 0 To Me.Count - 1
                If Me.Item(index).IsEdited Then
                    Return True
                End If
            Next
            Return False
        End Function

    End Class
End Namespace
