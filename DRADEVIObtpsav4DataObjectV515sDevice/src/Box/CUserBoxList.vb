' Keeps an ordered list of CBoxInfo entries with the same typed forwarding members, Copy and
' positional Equals as the other box lists, plus lookups and status checks. The lookups scan in
' list order and return the results of CBoxInfo.Copy rather than the stored entries. Keys that are
' Nothing, empty or "0" give Nothing. GetEmptyBoxId finds numeric IDs from 1 to 10000 that are
' unused both here and in a supplied list.
Imports System.Xml.Serialization
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace Box

    ''' <summary>
    ''' ユーザーボックス一覧
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV515s.Device.Box")> _
    Public Class CUserBoxList
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                Return CType(Me.List(index), CBoxInfo)
            End Get
            Set(ByVal Value As CBoxInfo)
                Me.List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CBoxInfo) As Integer
            Return Me.List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            Return Me.List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CBoxInfo)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        ''' 同内容を持つ新しいインスタンスを生成する
        ''' </summary>
        ''' <returns>コピーしたインスタンス</returns>
        ''' <remarks></remarks>
        Public Shadows Function Copy() As CUserBoxList
            Dim _retInst As New CUserBoxList
            For lnc As Integer = 0 To Me.Count - 1
                _retInst.Add(Me(lnc).Copy)
            Next lnc
            Return _retInst
        End Function

        ''' <summary>
        ''' 同内容を持つかどうか
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>同内容ならTrue</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CUserBoxList) As Boolean
            ' A Nothing argument or a count mismatch returns False at once. Equal lists must hold
            ' matching boxes at the same indexes.
            If objInfo Is Nothing Then Return False
            If Not objInfo.Count = Me.Count Then Return False
            For lnc As Integer = 0 To Me.Count - 1
                If Not objInfo(lnc).Equals(Me(lnc)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' 指定された個数の未使用のUserBoxIDを取得する
        ''' </summary>
        ''' <param name="MaxCount">UserBoxIDの個数</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetEmptyBoxId(ByVal MaxCount As Integer, ByVal BulletinBoardBoxIDList As ArrayList) As ArrayList
            Dim checkAry As New ArrayList
            Dim retAry As New ArrayList

            For lnc As Integer = 0 To Me.Count - 1
                ' BoxID strings are parsed as Int64, so each must be numeric text. Storing boxed
                ' Long values lets Contains match the Long loop counter below.
                checkAry.Add(Convert.ToInt64(Me.Item(lnc).BoxID))
            Next lnc

            ' Candidate IDs run from 1 to 10000 in ascending order. Entries of
            ' BulletinBoardBoxIDList must not be Nothing and must be boxed Long values to match,
            ' since a boxed Integer or String never equals a boxed Long. For example, with boxes
            ' "1" and "3", a bulletin list holding 2L and MaxCount 2, the result is 4 and 5.
            For i As Long = 1 To 10000
                If checkAry.Contains(i) OrElse _
                        BulletinBoardBoxIDList.Contains(i) Then Continue For
                retAry.Add(i)
                ' The count is checked after adding, so a MaxCount of zero or less still yields
                ' one ID. If there are fewer free IDs than requested, the loop ends at 10000 and a
                ' shorter list is returned.
                If retAry.Count >= MaxCount Then Exit For
            Next i

            Return retAry
        End Function

        ''' <summary>
        ''' 指定されたBoxIDを持つボックス情報を取得する
        ''' </summary>
        ''' <param name="boxID">取得したいボックスID</param>
        ''' <returns>ボックス情報、該当IDが存在しない場合Null</returns>
        ''' <remarks></remarks>
        Public Function ItemByBoxId(ByVal boxID As String) As CBoxInfo
            If boxID Is Nothing OrElse _
               "".Equals(boxID) OrElse _
               "0".Equals(boxID) Then

                'NullかBlank,あるいは0の場合はNullを返却
                Return Nothing
            End If

            'ボックスリストから該当するIDを持つ情報を返す
            For Each bInfo As CBoxInfo In Me.List
                ' The first box whose BoxID matches exactly is returned as a copy, and later
                ' duplicates are ignored. The match is ordinal, so "01" does not match "1".
                If boxID.Equals(bInfo.BoxID) Then Return bInfo.Copy
            Next

            Return Nothing
        End Function

        ''' <summary>
        ''' 指定されたOwnerユーザーを持つボックス一覧を取得する
        ''' </summary>
        ''' <param name="ownerUserName">取得したいユーザー名</param>
        ''' <returns>ボックス情報の一覧、該当ユーザーのボックスが存在しない場合は空の一覧</returns>
        ''' <remarks></remarks>
        Public Function ItemByOwner(ByVal ownerUserName As String) As CUserBoxList
            ' An invalid owner name returns Nothing, while a search with no matches returns an
            ' empty list, so callers must check for both.
            If ownerUserName Is Nothing OrElse _
               "".Equals(ownerUserName) OrElse _
               "0".Equals(ownerUserName) Then

                'NullかBlank,あるいは0の場合はNullを返却
                Return Nothing
            End If

            Dim retList As New CUserBoxList

            'ボックスリストから該当するユーザーを持つ情報を追加
            For Each bInfo As CBoxInfo In Me.List
                ' Compares against each box's CreateInf.UserName using ordinal String.Equals, and
                ' copies the matches in list order.
                If ownerUserName.Equals(bInfo.CreateInf.UserName) Then retList.Add(bInfo.Copy)
            Next

            Return retList
        End Function

        ''' <summary>
        ''' 指定されたTrackIDを持つボックス一覧を取得する
        ''' </summary>
        ''' <param name="trackID">取得したいTrackID</param>
        ''' <returns>ボックス情報の一覧、該当TrackIDのボックスが存在しない場合は空の一覧</returns>
        ''' <remarks></remarks>
        Public Function ItemByTrackID(ByVal trackID As String) As CUserBoxList
            If trackID Is Nothing OrElse _
               "".Equals(trackID) OrElse _
               "0".Equals(trackID) Then

                'NullかBlank,あるいは0の場合はNullを返却
                Return Nothing
            End If

            Dim retList As New CUserBoxList

            'ボックスリストから該当するTrackIDを持つ情報を追加
            For Each bInfo As CBoxInfo In Me.List
                ' TrackID matches are exact string matches, and there may be several. Each match
                ' is added as a copy in list order.
                If trackID.Equals(bInfo.TrackID) Then retList.Add(bInfo.Copy)
            Next

            Return retList
        End Function

        ''' <summary>
        ''' リストのいずれかのボックス情報が編集状態（修正・追加・削除時）である場合にTrueを返す
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            For lnc As Integer = 0 To Me.Count - 1
                ' Returns at the first flagged element. An empty list gives False.
                If Me(lnc).IsEdited Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' リストのいずれかのボックス情報がエラーの状態である場合にTrueを返す
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            For lnc As Integer = 0 To Me.Count - 1
                ' Uses the same early-exit scan as IsEdited, over each element's IsError flag. An
                ' empty list gives False.
                If Me(lnc).IsError Then Return True
            Next
            Return False
        End Function
    End Class

End Namespace
