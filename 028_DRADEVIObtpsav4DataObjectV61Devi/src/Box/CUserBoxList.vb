' Keeps the user boxes as a CollectionBase list of CBoxInfo and adds lookups on top of the usual
' typed list members. The lookups hand matching boxes out through CBoxInfo.Copy, so callers get
' detached objects whose edits do not reach the list. GetEmptyBoxId combines this list's IDs with
' a caller-supplied list of bulletin-board box IDs to find free numbers, and the two state queries
' roll the per-box edit flags up to the whole list.
Imports System.Xml.Serialization

Namespace Box
    ''' <summary>ユーザーBoxのリストクラス
    ''' </summary>
    ''' <remarks>Box管理リストクラス</remarks>
    <XmlType(Namespace:="DataObjectV61.Device.Box")> _
    Public Class CUserBoxList
        Inherits CollectionBase

        ''' <summary>インデクス
        ''' </summary>
        ''' <param name="index">インデックス値</param>
        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                ' Returns the stored instance itself, unlike the ItemBy lookups, which return
                ' copies.
                Return CType(Me.List.Item(index), CBoxInfo)
            End Get
            Set(ByVal Value As CBoxInfo)
                Me.List.Item(index) = Value
            End Set
        End Property

        ''' <summary>追加
        ''' </summary>
        ''' <param name="value">値</param>
        Public Function Add(ByVal value As CBoxInfo) As Integer
            Return (Me.List.Add(value))
        End Function

        ''' <summary>インデックス取得
        ''' </summary>
        ''' <param name="value">値</param>
        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            ' Matches by reference, since CBoxInfo only overloads Equals and the inner list uses
            ' Object.Equals.
            Return (Me.List.IndexOf(value))
        End Function

        ''' <summary>挿入
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>削除
        ''' </summary>
        ''' <param name="value">値</param>
        Public Sub Remove(ByVal value As CBoxInfo)
            Me.List.Remove(value)
        End Sub

        ''' <summary>存在するか
        ''' </summary>
        ''' <param name="value">値</param>
        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return (Me.List.Contains(value))
        End Function


        ''' <summary>オブジェクトのコピーを作成する
        ''' </summary>
        ''' <returns>オブジェクトのコピー</returns>
        Public Function Copy() As CUserBoxList
            Dim obj As New CUserBoxList()

            For cnt As Integer = 0 To Me.Count - 1
                ' Each box is copied, so every entry of the new list starts as NotRegistered.
                obj.Add(Me.Item(cnt).Copy())
            Next

            Return obj
        End Function

        ''' <summary>オブジェクトの内容を比べる
        ''' </summary>
        ''' <param name="objInfo">比べるオブジェクト</param>
        ''' <returns>True:オブジェクトの内容が同じ時</returns>
        Public Overloads Function Equals(ByVal objInfo As CUserBoxList) As Boolean

            If objInfo Is Nothing Then Return False
            If Not (objInfo.Count = Me.Count) Then Return False

            For cnt As Integer = 0 To Me.Count - 1
                ' Position-by-position comparison of CBoxInfo content, ignoring edit state.
                If Not (objInfo.Item(cnt).Equals(Me.Item(cnt))) Then Return False
            Next

            Return True

        End Function

        ''' <summary>登録されていないBox_IDを取得する
        ''' </summary>
        ''' <param name="MaxCount">取得件数</param>
        ''' <returns>Box_IDの配列</returns>
        ''' <remarks>現在取得可能な最大数は10000件
        ''' </remarks>
        Public Function GetEmptyBoxId(ByVal MaxCount As Integer, _
                         ByVal BulletinBoardBoxIDList As ArrayList) As ArrayList
            ' Parses every BoxID with Convert.ToInt64; an empty or non-numeric ID raises
            ' FormatException, and the values are kept as boxed Long so Contains can match the
            ' Long loop variable.
            Dim existList As New ArrayList

            For cnt As Integer = 0 To Me.Count - 1
                existList.Add(Convert.ToInt64(Me.Item(cnt).BoxID))
            Next

            Dim EmptyIdList As New ArrayList

            ' Scans 1 to 10000 in ascending order, so the result is sorted and holds at most 10000
            ' IDs; each test is a linear Contains, so the cost grows with both list sizes.
            For boxID As Long = 1 To 10000
                ' BulletinBoardBoxIDList must not be Nothing once an ID passes the first test, and
                ' its items must be boxed Long: a boxed Integer 5 does not equal Long 5, so it
                ' would not block ID 5.
                If (Not existList.Contains(boxID)) AndAlso _
                    (Not BulletinBoardBoxIDList.Contains(boxID)) Then
                    EmptyIdList.Add(boxID)

                    ' The count is checked only after an add, so a MaxCount of 0 or less still
                    ' returns one ID. Example: boxes "1" and "3", bulletin IDs {2}, MaxCount 2
                    ' gives 4 and 5.
                    If EmptyIdList.Count >= MaxCount Then Exit For
                End If
            Next

            Return EmptyIdList

        End Function

        ''' <summary>
        ''' Box_IDで検索した結果を返す。
        ''' </summary>
        ''' <param name="boxID">検索するBox_ID</param>
        ''' <returns>検索結果</returns>
        Public Function ItemByBoxId(ByVal boxID As String) As CBoxInfo
            ' Nothing, empty and "0" all mean no box and return Nothing without scanning.
            If boxID Is Nothing Then Return Nothing
            If "".Equals(boxID) Then Return Nothing
            If "0".Equals(boxID) Then Return Nothing

            Dim box As CBoxInfo
            For Each box In Me.List
                ' Exact, case-sensitive text match, so "01" does not find box "1"; only the first
                ' match is returned, as a copy.
                If boxID.Equals(box.BoxID) Then
                    Return box.Copy
                End If
            Next

            Return Nothing

        End Function

        ''' <summary>
        ''' Owner Userで検索した結果を返す。
        ''' </summary>
        ''' <param name="ownerUserName">検索するOwner User</param>
        ''' <returns>検索結果</returns>
        Public Function ItemByOwner(ByVal ownerUserName As String) As CUserBoxList
            ' Nothing, empty and "0" return Nothing, whereas a valid name with no match returns an
            ' empty list, so callers must handle both results.
            If ownerUserName Is Nothing Then Return Nothing
            If "".Equals(ownerUserName) Then Return Nothing
            If "0".Equals(ownerUserName) Then Return Nothing

            Dim ret As New CUserBoxList
            Dim box As CBoxInfo
            For Each box In Me.List
                ' Matches the creator's UserName exactly; every matching box is added, as a copy,
                ' in list order.
                If ownerUserName.Equals(box.CreateInf.UserName) Then
                    ret.Add(box.Copy)
                End If
            Next

            Return ret

        End Function

        ''' <summary>
        ''' TrackIDで検索した結果を返す。
        ''' </summary>
        ''' <param name="trackID">検索するTrackID</param>
        ''' <returns>検索結果</returns>
        Public Function ItemByTrackID(ByVal trackID As String) As CUserBoxList
            ' Same guard as ItemByOwner: the three no-value inputs return Nothing, while a miss
            ' returns an empty list.
            If trackID Is Nothing Then Return Nothing
            If "".Equals(trackID) Then Return Nothing
            If "0".Equals(trackID) Then Return Nothing

            Dim ret As New CUserBoxList
            Dim box As CBoxInfo
            For Each box In Me.List
                ' All boxes with this exact TrackID are returned, as copies, in list order.
                If trackID.Equals(box.TrackID) Then
                    ret.Add(box.Copy)
                End If
            Next

            Return ret

        End Function

#Region "状態"

        ''' <summary>対象オブジェクトに編集されている項目が存在するかを返す
        ''' </summary>
        ''' <returns>True:編集されている項目が存在する
        '''          False:編集されている項目が存在しない</returns>
        Public Overloads Function IsEdited() As Boolean
            ' Stops at the first box whose IsEdited is True; an empty list gives False.
            Dim myIdx As Integer
            For myIdx = 0 To Count - 1
                If Me.Item(myIdx).IsEdited Then
                    Return True
                End If
            Next

            Return False
        End Function

        ''' <summary>入力された情報が不正な項目が存在するかを返す
        ''' </summary>
        ''' <returns>True:入力された情報が不正である
        '''          False:入力された情報は不正でない</returns>
        Public Overloads Function IsError() As Boolean
            Dim myIdx As Integer
            For myIdx = 0 To Count - 1
                ' True as soon as one box is in OnError or OnErrorDuplicate; an empty list gives
                ' False.
                If Me.Item(myIdx).IsError Then
                    Return True
                End If
            Next

            Return False
        End Function

#End Region

    End Class
End Namespace
