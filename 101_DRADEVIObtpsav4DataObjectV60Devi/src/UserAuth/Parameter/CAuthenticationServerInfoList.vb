' Holds an ordered, typed list of authentication server entries on top of CollectionBase, with
' typed wrappers over its inner List for indexing, adding, inserting, removing and searching. Copy
' and Equals walk the list by position and defer to each entry's own Copy and Equals, so order
' matters for equality. IsError and IsEdited report whether any entry is in an error or edited
' state, and both return False for an empty list.
Namespace UserAuth.Parameter
    ''' <summary>
    ''' <para>[XMLタグの説明]</para>
    ''' <para>サーバー名称リスト</para>
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="AuthenticationServerInfoList")> _
    Public Class CAuthenticationServerInfoList
        Inherits CollectionBase

        ''' <summary>
        ''' コンストラクタ.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' プロパティ.
        ''' </summary>
        ''' <param name="index">プロパティインデックス.</param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Overloads Property Item(ByVal index As Integer) As CAuthenticationServerInfo
            Get
                ' Casts the stored item back to the entry type. An out-of-range index raises
                ' ArgumentOutOfRangeException from the underlying List.
                Return CType(List(index), CAuthenticationServerInfo)
            End Get
            Set(ByVal value As CAuthenticationServerInfo)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' アイテムの追加.
        ''' </summary>
        ''' <param name="value">追加するオブジェクト.</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CAuthenticationServerInfo) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' アイテムの位置を返す.
        ''' </summary>
        ''' <param name="value">対象のインスタンス.</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CAuthenticationServerInfo) As Integer
            ' IndexOf, Remove and Contains go through List, which matches items with
            ' Object.Equals. The entry's typed Equals overload does not override that, so these
            ' find the same instance, not an equal copy.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' 指定位置にアイテムを挿入する.
        ''' </summary>
        ''' <param name="index">インデックス.</param>
        ''' <param name="value">新しいアイテム.</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CAuthenticationServerInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' アイテムの削除.
        ''' </summary>
        ''' <param name="value">削除するオブジェクト.</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CAuthenticationServerInfo)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 値が含まれているかを返す.
        ''' </summary>
        ''' <param name="value">調査するオブジェクト.</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CAuthenticationServerInfo) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' コピーインスタンスをリターンします.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAuthenticationServerInfoList
            Dim objAuthenticationServerInfoList As New CAuthenticationServerInfoList

            ' Each entry is copied through its own Copy, so the new list holds none of this list's
            ' entry objects; an empty list yields an empty copy.
            For i As Integer = 0 To Count - 1
                objAuthenticationServerInfoList.Add(Me(i).Copy())
            Next

            Return objAuthenticationServerInfoList
        End Function

        ''' <summary>
        ''' 自クラスと指定オブジェクトが等しいかどうかを返します.
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAuthenticationServerInfoList) As Boolean

            ' Nothing, or a different count, returns False before any entry is compared. Two empty
            ' lists are equal.
            If objInfo Is Nothing Then
                Return False
            End If

            If objInfo.Count <> Me.Count Then
                Return False
            End If

            With objInfo

                For i As Integer = 0 To Count - 1

                    ' Compares position by position using the entry's own Equals. The same entries
                    ' in a different order compare unequal, and EditFlag differences are ignored.
                    If Not .Item(i).Equals(Me(i)) Then
                        Return False
                    End If

                Next

            End With

            Return True

        End Function

        ''' <summary>
        ''' 内包するオブジェクトにエラーが含まれているかどうかを返します.
        ''' </summary>
        ''' <returns>エラーが含まれている場合、true</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean

            ' Stops at the first entry in OnError or OnErrorDuplicate state.
            For i As Integer = 0 To Count - 1
                If Me(i).IsError Then
                    Return True
                End If
            Next

            Return False
        End Function

        ''' <summary>
        ''' 編集されているものがあるかを返します.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Same early-exit scan, looking for Appended, Modified or Deleted entries.
            For i As Integer = 0 To Count - 1
                If Me(i).IsEdited Then
                    Return (True)
                End If
            Next
            Return (False)
        End Function

    End Class
End Namespace
