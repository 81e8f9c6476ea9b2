' Typed collection of authentication server entries built on CollectionBase, whose internal List
' does the storage; the wrapper methods only narrow the element type. Besides the list operations,
' it provides a deep Copy, an order-sensitive element-wise Equals, and IsError and IsEdited, which
' report whether any entry is in an error or changed state.
Namespace UserAuth.Parameter
    ''' <summary>認証サーバー設定のコレクション</summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30.Device.UserAuth.Parameter")> _
    Public Class CAuthenticationServerInfoList
        Inherits System.Collections.CollectionBase

        ''' <summary>
        '''  コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>コレクションの要素にアクセスする</summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CAuthenticationServerInfo
            Get
                ' CType narrows the stored object, which the typed Add, Insert and Item setter
                ' supply. An index outside 0 to Count - 1 makes the underlying list throw
                ' ArgumentOutOfRangeException.
                Return CType(List.Item(index), CAuthenticationServerInfo)
            End Get
            Set(ByVal value As CAuthenticationServerInfo)
                List.Item(index) = value
            End Set
        End Property

        ''' <summary>コレクションの要素の追加</summary>
        ''' <param name="value">追加するインスタンス</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CAuthenticationServerInfo) As Integer
            ' Returns the position the item was placed at, which equals Count before the call.
            Return List.Add(value)
        End Function

        ''' <summary>コレクションの要素を検索する</summary>
        ''' <param name="value">検索するインスタンス</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CAuthenticationServerInfo) As Integer
            ' IndexOf, Contains and Remove go through List, which matches using Object.Equals
            ' rather than the typed Equals overload on the element class.
            Return List.IndexOf(value)
        End Function

        ''' <summary>コレクションの要素を挿入する</summary>
        ''' <param name="index">挿入するインデックス</param>
        ''' <param name="value">挿入するインスタンス</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CAuthenticationServerInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>コレクションの要素を削除する</summary>
        ''' <param name="value">削除するインスタンス</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CAuthenticationServerInfo)
            List.Remove(value)
        End Sub

        ''' <summary>コレクションの要素が含まれているか調べる</summary>
        ''' <param name="value">検索するインスタンス</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CAuthenticationServerInfo) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>自身のインスタンスを複製する</summary>
        ''' <returns>複製されたインスタンス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAuthenticationServerInfoList
            Dim wAuthenticationServerInfoList As CAuthenticationServerInfoList
            wAuthenticationServerInfoList = New CAuthenticationServerInfoList()
            Dim i As Integer
            ' Each element is cloned through its own Copy, so the new list shares no entry objects
            ' with this one; an empty list copies to an empty list.
            For i = 0 To Me.Count - 1 Step 1
                wAuthenticationServerInfoList.Add(Me(i).Copy)
            Next
            Return wAuthenticationServerInfoList
        End Function

        ''' <summary>メンバー変数値の比較</summary>
        ''' <param name="objInfo">比較対象のインスタンス</param>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CAuthenticationServerInfoList) As Boolean

            ' Nothing or a different count returns False at once. Otherwise elements are compared
            ' pairwise by position, so the same entries in a different order are unequal.
            If objInfo Is Nothing Then
                Return False
            End If

            If Not (objInfo.Count = Me.Count) Then
                Return False
            End If

            Dim i As Integer
            For i = 0 To Me.Count - 1 Step 1
                ' The argument's element runs the typed Equals, which ignores EditFlag, so lists
                ' that differ only in edit state compare equal.
                If Not (objInfo(i).Equals(Me(i))) Then
                    Return False
                End If

            Next

            Return True
        End Function

        ''' <summary>
        ''' 編集フラグがエラーであるか返す
        ''' </summary>
        ''' <returns>編集フラグがエラーならば「True」</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean

            Dim i As Integer
            ' Stops at the first entry flagged OnError or OnErrorDuplicate; an empty list returns
            ' False.
            For i = 0 To Me.Count - 1 Step 1
                If (Me(i).IsError() = True) Then
                    Return True
                End If
            Next

            Return False
        End Function

        ''' <summary>
        ''' 編集フラグが『変更/新規追加/削除』であるか返す
        ''' </summary>
        ''' <returns>編集フラグが『変更/新規追加/削除』ならば「True」</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean

            Dim i As Integer
            ' True as soon as one entry is Deleted, Modified or Appended; a list that is empty or
            ' all Registered returns False.
            For i = 0 To Me.Count - 1 Step 1
                If (Me(i).IsEdited() = True) Then
                    Return True
                End If
            Next

            Return False
        End Function

    End Class
End Namespace
