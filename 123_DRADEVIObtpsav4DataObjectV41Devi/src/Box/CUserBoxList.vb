' Typed CollectionBase list of CBoxInfo items with the same add, lookup, Copy and Equals behaviour
' as the relay box list, plus searches and a free-ID finder. The searches by box ID, owner user
' name and track ID scan the list in order and hand back each match's Copy result rather than the
' stored reference. They return Nothing for a missing, empty or "0" key. GetEmptyBoxId reads every
' box's ID as a number and collects the lowest numbers that are unused.
Namespace Box
    ''' <summary>
    ''' ユーザーBOXリスト
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV41.Device.Box")> _
    Public Class CUserBoxList
        Inherits CollectionBase

        ''' <summary>デフォルトコンストラクタ</summary>
        Public Sub New()
        End Sub
        ''' <summary>値の取得・設定</summary>
        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                Return CType(List(index), CBoxInfo)
            End Get
            Set(ByVal value As CBoxInfo)
                List(index) = value
            End Set
        End Property
        ''' <summary>ユーザーBOX追加処理</summary>
        ''' <param name="value">BOX情報クラス</param>
        ''' <returns></returns>
        Public Function Add(ByVal value As CBoxInfo) As Integer
            ' Returns the new item's index. Adding Nothing throws ArgumentNullException through
            ' CollectionBase's default validation.
            Return List.Add(value)
        End Function
        ''' <summary>IndexOf</summary>
        ''' <param name="value">BOX情報クラス</param>
        ''' <returns></returns>
        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            Return List.IndexOf(value)
        End Function
        ''' <summary>Insert</summary>
        ''' <param name="index">index</param>
        ''' <param name="value">BOX情報クラス</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            List.Insert(index, value)
        End Sub
        ''' <summary>ユーザーBOX削除処理</summary>
        ''' <param name="value">BOX情報クラス</param>
        Public Sub Remove(ByVal value As CBoxInfo)
            List.Remove(value)
        End Sub
        ''' <summary>ユーザーBOX検索・存在チェック処理</summary>
        ''' <param name="value">BOX情報クラス</param>
        ''' <returns></returns>
        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return List.Contains(value)
        End Function
        ''' <summary>
        ''' データを複製する
        ''' </summary>
        ''' <returns>複製したBOXを格納したユーザーBOXリスト</returns>
        Public Overloads Function Copy() As CUserBoxList
            Dim root As New CUserBoxList

            ' Order is preserved, and an empty list copies to an empty list.
            For i As Integer = 0 To Me.Count - 1
                root.Add(Me.Item(i).Copy)
            Next

            Return root
        End Function
        ''' <summary>
        ''' データを比較する
        ''' </summary>
        ''' <param name="objInfo">比較対象クラス</param>
        ''' <returns>データが等しい場合、true</returns>
        Public Overloads Function Equals(ByVal objInfo As CUserBoxList) As Boolean
            ' Nothing and a length mismatch are rejected first, and after that the items are
            ' compared by position.
            If (objInfo Is Nothing) Then Return False
            If (objInfo.Count <> Me.Count) Then Return False

            For i As Integer = 0 To Count - 1
                If (objInfo.Item(i).Equals(Me.Item(i)) = False) Then Return False
            Next
            Return True

        End Function
        ''' <summary>
        ''' ユーザーBOXの空ID取得
        ''' </summary>
        ''' <param name="MaxCount"></param>
        ''' <param name="BulletinBoardBoxIDList">掲載可BOXIDリスト</param>
        ''' <returns>ID</returns>
        Public Function GetEmptyBoxId(ByVal MaxCount As Integer, ByVal BulletinBoardBoxIDList As ArrayList) As ArrayList
            ' IDs are stored as boxed Long values so they can be matched against the Long loop
            ' counter below. A box ID that Convert.ToInt64 can't convert throws here.
            Dim userBoxIDList As New ArrayList
            For i As Integer = 0 To Me.Count - 1
                userBoxIDList.Add(Convert.ToInt64(Me.Item(i).BoxID))
            Next
            Dim res As New ArrayList
            ' Scans candidate IDs 1 to 10000 in ascending order. ArrayList.Contains compares boxed
            ' values by type as well as value, so entries in BulletinBoardBoxIDList only block an
            ' ID when they are Long. Example: with existing IDs 1, 2 and 4, a bulletin list of {3}
            ' and MaxCount 2, IDs 1 to 4 are skipped, 5 and 6 are added, and the result is {5, 6}.
            For i As Long = 1 To 10000
                If userBoxIDList.Contains(i) OrElse BulletinBoardBoxIDList.Contains(i) Then
                Else
                    ' The count check comes after the add, so a MaxCount of 0 or less still
                    ' returns one ID. If the range holds fewer free IDs, fewer than MaxCount are
                    ' returned.
                    res.Add(i)
                    If res.Count >= MaxCount Then Exit For
                End If
            Next

            Return res
        End Function

        ''' <summary>
        ''' BOX IDよりBOX情報を取得する
        ''' </summary>
        ''' <param name="boxID">BOX ID</param>
        ''' <returns>BOX情報</returns>
        Public Function ItemByBoxId(ByVal boxID As String) As CBoxInfo
            ' Nothing, "" and "0" are treated as no ID and give Nothing without scanning the list.
            If boxID Is Nothing OrElse "".Equals(boxID) OrElse "0".Equals(boxID) Then Return Nothing
            For Each boxInfo As CBoxInfo In List
                ' Only the first box with an equal ID is returned, and the comparison is an
                ' ordinal string match.
                If boxID.Equals(boxInfo.BoxID) Then
                    Return boxInfo.Copy
                End If
            Next
            Return Nothing
        End Function
        ''' <summary>
        '''  オーナーよりユーザーBOXリストを取得する
        ''' </summary>
        ''' <param name="ownerUserName">オーナーユーザー名</param>
        ''' <returns>ユーザーBOXリスト</returns>
        Public Function ItemByOwner(ByVal ownerUserName As String) As CUserBoxList
            ' A Nothing, "" or "0" owner returns Nothing, whereas a search with no matches returns
            ' an empty list, so callers must handle both results.
            If ownerUserName Is Nothing OrElse "".Equals(ownerUserName) OrElse "0".Equals(ownerUserName) Then Return Nothing
            Dim userBoxList As New CUserBoxList
            For Each boxInfo As CBoxInfo In List
                ' The owner is read from each box's CreateInf.UserName with an exact,
                ' case-sensitive match. Every matching box is added, in list order.
                If ownerUserName.Equals(boxInfo.CreateInf.UserName) Then
                    userBoxList.Add(boxInfo.Copy)
                End If
            Next
            Return userBoxList
        End Function

        ''' <summary>
        '''  追跡IDよりユーザーBOXリストを取得する
        ''' </summary>
        ''' <param name="trackID">認証パスワード</param>
        ''' <returns>ユーザーBOXリスト</returns>
        Public Function ItemByTrackID(ByVal trackID As String) As CUserBoxList
            ' This uses the same guard as the owner search: Nothing for an absent, empty or "0"
            ' key, and an empty list when nothing matches.
            If trackID Is Nothing OrElse "".Equals(trackID) OrElse "0".Equals(trackID) Then Return Nothing
            Dim userBoxList As New CUserBoxList
            For Each boxInfo As CBoxInfo In List
                If trackID.Equals(boxInfo.TrackID) Then
                    userBoxList.Add(boxInfo.Copy)
                End If
            Next
            Return userBoxList
        End Function

    End Class
End Namespace
