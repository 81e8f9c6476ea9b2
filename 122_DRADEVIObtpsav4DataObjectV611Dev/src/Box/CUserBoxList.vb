' Typed CollectionBase list of user boxes. Besides the usual list members, it finds unused numeric
' box IDs, looks up boxes by ID, owner or track ID, and reports whether any box is edited or in
' error. The lookups return copies built with CBoxInfo.Copy, not the stored objects, so changing a
' result does not change this list. Where an invalid key is passed, the lookups return Nothing.
Option Strict On
Option Explicit On
Option Infer Off

Namespace Box
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV611.Device.Box")> _
    Public Class CUserBoxList
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                ' The cast fails if a non-CBoxInfo entry was added through the untyped IList.
                Return CType(List(index), CBoxInfo)
            End Get
            Set(ByVal Value As CBoxInfo)
                List(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CBoxInfo) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CBoxInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return List.Contains(value)
        End Function

        Public Function Copy() As CUserBoxList
            Dim UserBoxList As New CUserBoxList

            ' Copies each element through CBoxInfo.Copy, so the result holds independent boxes.
            For i As Integer = 0 To Count - 1
                UserBoxList.Add(Item(i).Copy)
            Next

            Return UserBoxList
        End Function

        ''' <summary>
        ''' オブジェクト比較
        ''' </summary>
        Public Function Equals(ByVal objInfo As CUserBoxList) As Boolean

            'objInfo が NULL だったらアウト
            If objInfo Is Nothing Then
                Return False
            End If

            'アイテム数が異なったらアウト
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            ' The comparison depends on position and ignores EditFlag, because it relies on
            ' CBoxInfo.Equals.
            For i As Integer = 0 To Me.Count - 1

                '1つでも要素が異なったらアウト
                If Not objInfo(i).Equals(Me.Item(i)) Then
                    Return False
                End If

            Next

            '要素が全て同じだったらイーブン
            Return True

        End Function

        '空きBOX-ID取得メソッド
        Public Function GetEmptyBoxId(ByVal MaxCount As Integer, ByVal BulletinBoardBoxIDList As ArrayList) As ArrayList
            '--------------------------------------
            'BOX-ID取得
            '--------------------------------------

            '既存のBoxIDを取得する
            Dim tList As New ArrayList
            ' Every BoxID must be numeric text. Convert.ToInt64 throws FormatException on text
            ' such as "" or "A1", and turns Nothing into 0. Values are boxed as Long.
            For i As Integer = 0 To Me.Count - 1
                tList.Add(System.Convert.ToInt64(Me.Item(i).BoxID))
            Next

            Dim tempReturnArrayList As New ArrayList

            Dim boxIdNum As Long = 1 '初期値 =1
            ' Tries candidate IDs 1, 2, 3 and so on up to 10000. A candidate is kept when it is in
            ' neither list. BulletinBoardBoxIDList must hold boxed Long values, because a boxed
            ' Integer 3 does not equal a Long 3. Example: existing IDs 1, 2 and 4, a bulletin list
            ' holding 3, and MaxCount 2 return 5 and 6.
            Do
                '既存のBoxIDに無い場合、その値をBoxIDとして採用する
                If (Not tList.Contains(boxIdNum)) AndAlso _
                    (Not BulletinBoardBoxIDList.Contains(boxIdNum)) Then
                    tempReturnArrayList.Add(boxIdNum)
                    ' The check runs only after an ID is added, so a MaxCount of 0 or less still
                    ' returns one ID. Fewer than MaxCount IDs come back when the range up to 10000
                    ' runs out.
                    If tempReturnArrayList.Count >= MaxCount Then
                        Exit Do
                    End If
                End If
                boxIdNum += 1
            Loop While boxIdNum <= 10000

            Return tempReturnArrayList

        End Function

        ''' <summary>
        ''' BoxIDでBoxを検索する
        ''' </summary>
        Public Function ItemByBoxId(ByVal boxID As String) As CBoxInfo
            ' Returns a copy of the first box whose BoxID matches exactly, or Nothing when no box
            ' matches.
            Dim targetBox As CBoxInfo = Nothing

            ' Nothing, "" and "0" are treated as no ID and return Nothing without searching.
            If boxID Is Nothing OrElse "".Equals(boxID) OrElse "0".Equals(boxID) Then
                Return Nothing
            End If

            For Each objInfo As CBoxInfo In Me.List
                If boxID.Equals(objInfo.BoxID) Then
                    ' A copy is returned, so callers must write changes back through the list's
                    ' indexer for them to stay.
                    targetBox = objInfo.Copy
                    Exit For
                End If
            Next

            Return targetBox
        End Function

        ''' <summary>
        ''' オーナー名でBoxを検索する
        ''' </summary>
        Public Function ItemByOwner(ByVal ownerUserName As String) As CUserBoxList
            ' Returns Nothing for a missing, empty or "0" owner name, and an empty list when a
            ' valid name matches nothing, so callers must handle both results.
            Dim targetBox As CUserBoxList = Nothing

            If ownerUserName Is Nothing OrElse "".Equals(ownerUserName) OrElse "0".Equals(ownerUserName) Then
                Return Nothing
            End If

            targetBox = New CUserBoxList

            For Each objInfo As CBoxInfo In Me.List
                ' Matches the owner against CreateInf.UserName with a case-sensitive comparison
                ' and adds a copy of each matching box.
                If ownerUserName.Equals(objInfo.CreateInf.UserName) Then
                    targetBox.Add(objInfo.Copy)
                End If
            Next

            Return targetBox
        End Function

        ''' <summary>
        ''' トラックIDでボックスを検索します。
        ''' </summary>
        Public Function ItemByTrackID(ByVal trackID As String) As CUserBoxList
            ' Follows the same rules as ItemByOwner, but matches on TrackID. Several boxes can
            ' share one track ID, so the result is a list.
            Dim targetBox As CUserBoxList = Nothing

            If trackID Is Nothing OrElse "".Equals(trackID) OrElse "0".Equals(trackID) Then
                Return Nothing
            End If

            targetBox = New CUserBoxList

            For Each objInfo As CBoxInfo In Me.List
                If trackID.Equals(objInfo.TrackID) Then
                    targetBox.Add(objInfo.Copy)
                End If
            Next

            Return targetBox
        End Function

        ''' <summary>
        ''' 一つでも変更中のユーザボックスがある場合に True を返します。
        ''' </summary>
        Public Function IsEdited() As Boolean
            ' Stops at the first box whose IsEdited is True, meaning it is Modified, Appended or
            ' Deleted. An empty list returns False.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsEdited Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' 一つでもエラーのあるユーザボックスがある場合に True を返します。
        ''' </summary>
        Public Function IsError() As Boolean
            ' Stops at the first box in OnError or OnErrorDuplicate. An empty list returns False.
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).IsError Then Return True
            Next
            Return False
        End Function
    End Class
End Namespace
