' Keeps the user boxes as a CollectionBase of CBoxInfo and adds queries over them. Besides the
' typed add, find, copy and compare members shared with the other box lists, it finds unused
' numeric box IDs across this list and a caller-supplied bulletin board ID list. It also looks
' boxes up by ID, owner or track, and reports whether any box carries a pending edit or an error.
' The lookups return copies, so changes to their results never reach the stored boxes.
Imports System.Xml.Serialization
Namespace Box
    ''' <summary>
    ''' ユーザーBoxリスト
    ''' </summary>
    <XmlType(Namespace:="DataObjectV69.Device.Box")>
    Public Class CUserBoxList
        Inherits CollectionBase
        '''<summary>
        ''' リストにBox情報を追加
        ''' </summary>
        ''' <param name="value">追加するBox情報</param>
        ''' <returns>追加リスト数-1(0オリジン)</returns>
        Public Shadows Function Add(ByVal value As CBoxInfo) As Integer
            Return (List.Add(value))
        End Function

        '''<summary>
        ''' リストからBox情報を検索した場合のインデックス取得
        ''' </summary>
        ''' <param name="value">検索するBox情報</param>
        ''' <returns>インデックス(0オリジン、未登録の場合は-1)</returns>
        Public Shadows Function IndexOf(ByVal value As CBoxInfo) As Integer
            ' Matching falls to Object.Equals, which CBoxInfo does not override, so only the same
            ' instance is found. ItemByBoxId is the lookup that matches by value.
            Return (List.IndexOf(value))
        End Function

        '''<summary>
        ''' リストにBox情報を挿入
        ''' </summary>
        ''' <param name="index">挿入するインデックス(0オリジン)</param>
        ''' <param name="value">挿入するBox情報</param>
        Public Shadows Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            List.Insert(index, value)
        End Sub

        '''<summary>
        ''' リストからBox情報を削除
        ''' </summary>
        ''' <param name="value">削除するBox情報</param>
        Public Shadows Sub Remove(ByVal value As CBoxInfo)
            List.Remove(value)
        End Sub

        '''<summary>
        ''' リスト内にBox情報が存在するかを返す
        ''' </summary>
        ''' <param name="value">検索するBox情報</param>
        ''' <returns>結果(True:存在する、False:存在しない)</returns>
        Public Shadows Function Contains(ByVal value As CBoxInfo) As Boolean
            Return (List.Contains(value))
        End Function

        '''<summary>
        ''' インデクサー
        ''' </summary>
        ''' <param name="index">検索するインデックス(0オリジン)</param>
        ''' <value>追加・更新するBox情報</value>
        ''' <returns>検索結果のBox情報</returns>
        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                ' Returns the stored object itself, not a copy, unlike the ItemBy lookups further
                ' down.
                Return (CType(List(index), CBoxInfo))
            End Get
            Set(ByVal Value As CBoxInfo)
                List(index) = Value
            End Set
        End Property

        '''<summary>
        ''' 複製を作成
        ''' </summary>
        ''' <returns>クローン結果</returns>
        Public Function Copy() As CUserBoxList
            Dim objInfo As New CUserBoxList
            For intCnt As Integer = 0 To Me.Count - 1
                ' Duplicates each box so the new list and this one share no CBoxInfo instances.
                objInfo.Add(Me.Item(intCnt).Copy)
            Next
            Return objInfo
        End Function

        '''<summary>
        ''' 等価比較
        ''' </summary>
        ''' <param name="objInfo">比較リスト</param>
        ''' <returns>比較結果(True:等価、False:不一致)</returns>
        Public Function Equals(ByVal objInfo As CUserBoxList) As Boolean
            'Nothingチェック
            If objInfo Is Nothing Then Return (False)

            '数チェック
            If objInfo.Count <> Me.Count Then Return (False)

            '要素チェック
            For intCnt As Integer = 0 To Me.Count - 1
                ' Uses the CBoxInfo overload of Equals position by position, so order counts and
                ' edit flags do not.
                If objInfo.Item(intCnt).Equals(Me.Item(intCnt)) = False Then Return (False)
            Next

            '等価
            Return (True)
        End Function

        ''' <summary>
        ''' 使用されていないBoxIDのリストを返します.
        ''' </summary>
        ''' <param name="MaxCount">返すリストのサイズ</param>
        ''' <returns>使用されていないBoxIDのリスト</returns>
        Public Function GetEmptyBoxId(MaxCount As Integer, BulletinBoardBoxIDList As ArrayList) As ArrayList
            ' Every stored BoxID must convert to Int64, so an empty or non-numeric ID makes this
            ' throw a FormatException. The values are boxed as Long, which the Contains calls
            ' below rely on.
            Dim lst As New ArrayList
            For intCnt As Integer = 0 To Me.Count - 1
                lst.Add(Convert.ToInt64(Me.Item(intCnt).BoxID))
            Next

            Dim NewList As New ArrayList
            ' Scans IDs 1 through 10000 in ascending order and skips IDs used here or in
            ' BulletinBoardBoxIDList. That list is searched with a boxed Long, so only entries
            ' stored as Long can exclude an ID. For example, user IDs 1, 2 and 4, bulletin IDs
            ' {3L} and MaxCount 2 give 5 and 6.
            For n As Long = 1 To 10000
                If Not lst.Contains(n) AndAlso
                   Not BulletinBoardBoxIDList.Contains(n) Then
                    NewList.Add(n)
                    ' The count is checked after each add, so a MaxCount of zero or less still
                    ' returns one ID. If the range runs out first, fewer than MaxCount IDs are
                    ' returned.
                    If NewList.Count >= MaxCount Then Exit For
                End If
            Next

            Return NewList
        End Function

        ''' <summary>
        ''' Box情報を、BoxIDで検索する
        ''' </summary>
        ''' <param name="boxID">BoxID</param>
        ''' <returns>Box情報</returns>
        Public Function ItemByBoxId(ByVal boxID As String) As CBoxInfo
            ' Nothing, empty and "0" are treated as no ID and give Nothing, the same result as an
            ' ID that is not found.
            If boxID Is Nothing OrElse "".Equals(boxID) OrElse "0".Equals(boxID) Then
                Return Nothing
            End If

            For Each objInfo As CBoxInfo In Me.List
                If boxID.Equals(objInfo.BoxID) Then
                    ' Returns a copy of the first match, so changes to it take effect only if
                    ' written back through the indexer.
                    Return objInfo.Copy
                End If
            Next
            Return Nothing
        End Function

        Public Function ItemByOwner(ByVal ownerUserName As String) As CUserBoxList

            ' An owner of Nothing, empty or "0" returns Nothing, while a valid owner with no boxes
            ' returns an empty list, so callers must check for both.
            If ownerUserName Is Nothing OrElse "".Equals(ownerUserName) OrElse "0".Equals(ownerUserName) Then
                Return Nothing
            End If

            Dim boxList As New CUserBoxList
            For Each objInfo As CBoxInfo In Me.List
                ' The owner is CreateInf.UserName, compared exactly and case-sensitively.
                If ownerUserName.Equals(objInfo.CreateInf.UserName) Then
                    boxList.Add(objInfo.Copy)
                End If
            Next
            Return boxList
        End Function

        ''' <summary>
        ''' Box情報を、Trackで検索する
        ''' </summary>
        ''' <param name="trackID">Track ID</param>
        ''' <returns>Box情報のリスト</returns>
        Public Function ItemByTrackID(ByVal trackID As String) As CUserBoxList
            ' Same rejection of Nothing, empty and "0" as ItemByOwner. A valid track ID with no
            ' match returns an empty list, not Nothing.
            If trackID Is Nothing OrElse "".Equals(trackID) OrElse "0".Equals(trackID) Then
                Return Nothing
            End If

            Dim boxList As New CUserBoxList
            For Each objInfo As CBoxInfo In Me.List
                If trackID.Equals(objInfo.TrackID) Then
                    boxList.Add(objInfo.Copy)
                End If
            Next
            Return boxList
        End Function
        ''' <summary>
        ''' Returns True as soon as one box is modified, appended or deleted. An empty list gives
        ''' False.
        ''' </summary>
        Public Function IsEdited() As Boolean
            For intCnt As Integer = 0 To Me.Count - 1
                If Me.Item(intCnt).IsEdited = True Then Return (True)
            Next
            Return (False)
        End Function
        ''' <summary>
        ''' Returns True if any box is in either error state. An empty list gives False.
        ''' </summary>
        Public Function IsError() As Boolean
            For intCnt As Integer = 0 To Me.Count - 1
                If Me.Item(intCnt).IsError = True Then Return (True)
            Next
            Return (False)
        End Function

    End Class

End Namespace
