' Keeps an ordered CollectionBase list of CBoxInfo objects with the same typed members, Copy and
' Equals as the other box lists, and adds lookups and state checks. GetEmptyBoxId checks candidate
' IDs against the listed BoxIDs and a second ID list. The ItemBy methods filter by BoxID, owner
' user name or TrackID and return copies. IsEdited and IsError apply the per-box flag checks
' across the list.
Namespace Box
    ''' <summary>
    ''' UserBoxリスト
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV62.Device.Box")> _
    Public Class CUserBoxList
        Inherits CollectionBase
        Public Sub New()
        End Sub
        ''' <summary>
        ''' インデックス取得
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <value></value>
        ''' <returns>Boxオブジェクト</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                Return CType(List.Item(index), CBoxInfo)
            End Get
            Set(ByVal Value As CBoxInfo)
                List.Item(index) = Value
            End Set
        End Property
        ''' <summary>
        ''' UserBoxの追加
        ''' </summary>
        ''' <param name="value">追加するUserBox</param>
        ''' <returns>インデックス</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CBoxInfo) As Integer
            Add = List.Add(value)
        End Function
        ''' <summary>
        ''' UserBoxのインデックスを返す
        ''' </summary>
        ''' <param name="value">UserBox</param>
        ''' <returns>インデックス</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            IndexOf = List.IndexOf(value)
        End Function
        ''' <summary>
        ''' 指定位置にUserBoxを挿入する
        ''' </summary>
        ''' <param name="index">挿入するインデックス</param>
        ''' <param name="value">UserBox</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            List.Insert(index, value)
        End Sub
        ''' <summary>
        ''' 指定したUserBoxをリストから削除
        ''' </summary>
        ''' <param name="value">削除するUserBox</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CBoxInfo)
            List.Remove(value)
        End Sub
        ''' <summary>
        ''' 指定したUserBoxがリストに含まれているかを返す
        ''' </summary>
        ''' <param name="value">UserBox</param>
        ''' <returns>Trueならば含まれている</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Contains = List.Contains(value)
        End Function
        ''' <summary>
        ''' 自クラスの複製を返します
        ''' </summary>
        ''' <returns>複製された自クラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserBoxList
            Dim clone As CUserBoxList = New CUserBoxList
            For i As Integer = 0 To Me.Count - 1
                clone.Add(Me.Item(i).Copy)
            Next
            Return clone
        End Function
        ''' <summary>
        ''' 渡されたオブジェクトと自クラスの内容が一致するかを返します
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>一致する場合、True</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CUserBoxList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function
        ''' <summary>
        ''' UserBoxIDと登録済み共通掲示板BoxIDをチェックして空いているUserBoxIDを取得する
        ''' </summary>
        ''' <param name="MaxCount">空きID数</param>
        ''' <param name="BulletinBoardBoxIDList">共通掲示板BoxIDリスト</param>
        ''' <returns>空きBoxID</returns>
        ''' <remarks></remarks>
        Public Function GetEmptyBoxId(ByVal MaxCount As Integer, ByVal BulletinBoardBoxIDList As ArrayList) As ArrayList
            ' Every BoxID is converted with Convert.ToInt64, so every listed box needs a numeric
            ' BoxID: an empty or non-numeric string throws FormatException, and a Nothing BoxID
            ' becomes 0, which is outside the candidate range.
            Dim UserBoxIDList As New ArrayList()
            For i As Integer = 0 To Me.Count - 1
                UserBoxIDList.Add(System.Convert.ToInt64(Me(i).BoxID))
            Next

            Dim EmptyBoxIDList As New ArrayList
            For nEmptyBoxID As Long = 1 To 10000
                ' ArrayList.Contains compares boxed values with Equals and nEmptyBoxID is a Long,
                ' so BulletinBoardBoxIDList must hold Long values: an Integer 5 is not equal to a
                ' Long 5 and would not block that ID. The list must not be Nothing.
                If Not UserBoxIDList.Contains(nEmptyBoxID) AndAlso Not BulletinBoardBoxIDList.Contains(nEmptyBoxID) Then
                    EmptyBoxIDList.Add(nEmptyBoxID)

                    ' The check runs only after an ID is added, so any free ID is returned even
                    ' when MaxCount is 0 or less. Example: boxes "1" and "3", bulletin list {2L},
                    ' MaxCount 2 gives 4 and 5; when fewer IDs in 1 to 10000 are free, all of them
                    ' are returned.
                    If EmptyBoxIDList.Count >= MaxCount Then
                        Exit For
                    End If
                End If
            Next
            Return EmptyBoxIDList
        End Function
        ''' <summary>
        ''' BoxIDから所有者検索
        ''' </summary>
        ''' <param name="boxID">BoxID</param>
        ''' <returns>所有者</returns>
        ''' <remarks></remarks>
        Public Function ItemByBoxId(ByVal boxID As String) As CBoxInfo
            ' Nothing, "" and "0" are rejected first, so a box whose BoxID is "0" is never found.
            ' Matching is exact text, so "01" does not find "1".
            If boxID Is Nothing OrElse boxID.Equals("") OrElse boxID.Equals("0") Then
                Return Nothing
            End If
            For Each objInfo As CBoxInfo In Me.List
                If boxID.Equals(objInfo.BoxID) Then
                    ' The first match wins and later duplicates are ignored; a change made to the
                    ' returned copy does not reach the list.
                    Return objInfo.Copy
                End If
            Next
            Return Nothing
        End Function
        ''' <summary>
        ''' 所有者検索
        ''' </summary>
        ''' <param name="ownerUserName">所有者</param>
        ''' <returns>検索結果</returns>
        ''' <remarks></remarks>
        Public Function ItemByOwner(ByVal ownerUserName As String) As CUserBoxList
            ' A blank or "0" owner gives Nothing, while a valid name with no matching box gives an
            ' empty list, so callers have to handle both results.
            If ownerUserName Is Nothing OrElse ownerUserName.Equals("") OrElse ownerUserName.Equals("0") Then
                Return Nothing
            End If
            Dim result As New CUserBoxList
            For Each objBoxInfo As CBoxInfo In Me.List
                ' Matches CreateInf.UserName exactly and adds every match as a copy, in list
                ' order.
                If ownerUserName.Equals(objBoxInfo.CreateInf.UserName) Then
                    result.Add(objBoxInfo.Copy)
                End If
            Next
            Return result
        End Function
        ''' <summary>
        ''' オブジェクトID検索
        ''' </summary>
        ''' <param name="trackID">オブジェクトID</param>
        ''' <returns>検索結果</returns>
        ''' <remarks></remarks>
        Public Function ItemByTrackID(ByVal trackID As String) As CUserBoxList
            ' Follows the same rules as ItemByOwner: Nothing for a blank or "0" TrackID, an empty
            ' list when nothing matches, and every matching box returned as a copy.
            If trackID Is Nothing OrElse trackID.Equals("") OrElse trackID.Equals("0") Then
                Return Nothing
            End If
            Dim result As New CUserBoxList
            For Each objBoxInfo As CBoxInfo In Me.List
                If trackID.Equals(objBoxInfo.TrackID) Then
                    result.Add(objBoxInfo.Copy)
                End If
            Next
            Return result
        End Function
        ''' <summary>
        ''' 編集が行われているか否か
        ''' </summary>
        ''' <returns>TRUE：編集あり</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' True as soon as one box is Modified, Appended or Deleted; an empty list gives False.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsEdited Then
                    Return True
                End If
            Next
            Return False
        End Function
        ''' <summary>
        ''' エラーがあるか否か
        ''' </summary>
        ''' <returns>TRUE：エラーあり</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Stops at the first box in OnError or OnErrorDuplicate; an empty list, or one with no
            ' box in an error state, gives False.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsError Then
                    Return True
                End If
            Next
            Return False
        End Function
    End Class
End Namespace
