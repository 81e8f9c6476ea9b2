' Keeps an ordered list of CBoxInfo objects on CollectionBase and adds lookups, a free-ID search
' and edit-state summaries over it. Copy and Equals work item by item through CBoxInfo, in index
' order. The three ItemBy lookups return copies of the matching boxes rather than the stored
' objects, so a caller that changes a result must write it back through the indexer or Add.
' GetEmptyBoxId parses every stored BoxID as a number and scans 1 to 10000 for IDs used neither
' here nor in a given bulletin board list.
Namespace Box
    ''' <summary>
    ''' ユーザーボックスコレクション
    ''' </summary>
    ''' <remarks></remarks>
    <Xml.Serialization.XmlType(Namespace:="DataObjectV50.Device.Box")> _
    Public Class CUserBoxList
        Inherits CollectionBase

        Public Sub New()
            '処理なし
        End Sub


#Region "プロパティ"

        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                ' Throws if the index is out of range or the stored object is not a CBoxInfo.
                Return CType(Me.List(index), CBoxInfo)
            End Get
            Set(ByVal value As CBoxInfo)
                Me.List(index) = value
            End Set
        End Property

#End Region

#Region "インスタンスメソッド"
        Public Function Add(ByVal value As CBoxInfo) As Integer
            Return (Me.List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            Return (Me.List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            Me.List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CBoxInfo)
            Me.List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return (Me.List.Contains(value))
        End Function

        ''' <summary>
        ''' オブジェクトの複製を作成します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserBoxList
            Dim objCopy As New CUserBoxList

            For iIndex As Integer = 0 To Me.Count - 1
                objCopy.Add(Me.Item(iIndex).Copy)
            Next
            Return objCopy
        End Function


        ''' <summary>
        ''' 内容比較を行います。
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CUserBoxList) As Boolean
            If (objInfo Is Nothing) Then Return False
            ' Nothing or a different count fails at once; after that, boxes are compared pairwise
            ' by index through CBoxInfo.Equals.
            If (objInfo.Count <> Me.Count) Then Return False

            For iIndex As Integer = 0 To Me.Count - 1
                If (objInfo.Item(iIndex).Equals(Me.Item(iIndex)) = False) Then Return False
            Next

            Return True
        End Function


        ''' <summary>ユーザーBOXの空きBox_IDを取得する。</summary>
        ''' <param name="MaxCount">取得数上限</param>
        ''' <param name="BulletinBoardBoxIDList">公用BOXの掲示板BOXID一覧</param>
        ''' <returns>空きBox_ID</returns>
        ''' <remarks></remarks>
        Public Function GetEmptyBoxId(ByVal MaxCount As Integer, ByVal BulletinBoardBoxIDList As ArrayList) As ArrayList
            ' 現状と掲示板BOXの範囲以外のIDを返す
            Dim BoxIDList As New ArrayList
            For i As Integer = 0 To Me.Count - 1
                ' Convert.ToInt64 needs numeric text. An empty BoxID, which is the CBoxInfo
                ' default, throws FormatException, while a Nothing BoxID becomes 0 and so blocks
                ' no ID in the 1 to 10000 scan.
                BoxIDList.Add(Convert.ToInt64(Me.Item(i).BoxID))
            Next

            Dim EmptyIDList As New ArrayList
            For i As Long = 1L To 10000L
                ' ArrayList.Contains compares with Equals, which also requires equal types, so
                ' only Long entries in BulletinBoardBoxIDList exclude an ID; a boxed Integer 5
                ' does not match the Long 5. For example, stored IDs 1, 2 and 4, a bulletin list
                ' holding 3L and MaxCount 2 give 5 and 6.
                If (Not BoxIDList.Contains(i)) AndAlso (Not BulletinBoardBoxIDList.Contains(i)) Then
                    EmptyIDList.Add(i)
                    ' The limit is checked after each add, so a MaxCount of zero or less still
                    ' returns one ID. Fewer than MaxCount come back if the range up to 10000 runs
                    ' out first.
                    If (EmptyIDList.Count >= MaxCount) Then
                        Exit For
                    End If
                End If
            Next
            Return EmptyIDList
        End Function

        ''' <summary>
        ''' BoxNoを指定してItemを取り出します。
        ''' </summary>
        ''' <param name="boxID">BoxNo</param>
        ''' <returns>該当するItem</returns>
        ''' <remarks></remarks>
        Public Function ItemByBoxId(ByVal boxID As String) As CBoxInfo

            ' Nothing, empty text and "0" all return Nothing without searching.
            If (boxID Is Nothing) Then Return Nothing
            If ("".Equals(boxID)) Then Return Nothing
            If ("0".Equals(boxID)) Then Return Nothing

            ' Returns a copy of the first box whose BoxID matches ordinally, so "7" does not find
            ' "007"; returns Nothing when no box matches.
            For Each boxInf As CBoxInfo In List
                If (boxID.Equals(boxInf.BoxID)) Then
                    Return boxInf.Copy
                End If
            Next
            Return Nothing

        End Function


        ''' <summary>
        ''' OwnerUserNoを指定してItemを取り出します。
        ''' </summary>
        ''' <param name="ownerUserName">OwnerUserNo</param>
        ''' <returns>該当するItem</returns>
        ''' <remarks></remarks>
        Public Function ItemByOwner(ByVal ownerUserName As String) As CUserBoxList

            ' These guard values return Nothing, but a valid name with no matching box returns an
            ' empty list, so callers must handle both results.
            If (ownerUserName Is Nothing) Then Return Nothing
            If ("".Equals(ownerUserName)) Then Return Nothing
            If ("0".Equals(ownerUserName)) Then Return Nothing

            Dim boxList As New CUserBoxList
            For Each boxInf As CBoxInfo In List
                ' Matches on the owner user name held in CreateInf and adds copies in list order.
                If (ownerUserName.Equals(boxInf.CreateInf.UserName)) Then
                    boxList.Add(boxInf.Copy)
                End If
            Next
            Return boxList

        End Function

        ''' <summary>
        ''' トラックIDを指定してItemを取り出します。
        ''' </summary>
        ''' <param name="trackID">トラックID</param>
        ''' <returns>該当するItem</returns>
        ''' <remarks></remarks>
        Public Function ItemByTrackID(ByVal trackID As String) As CUserBoxList

            If (trackID Is Nothing) Then Return Nothing
            If ("".Equals(trackID)) Then Return Nothing
            ' As in ItemByOwner, guard values give Nothing and no match gives an empty list.
            If ("0".Equals(trackID)) Then Return Nothing

            Dim boxList As New CUserBoxList
            For Each boxInf As CBoxInfo In List
                ' TrackID is compared ordinally and every match is copied, so several boxes can
                ' share one track ID in the result.
                If (trackID.Equals(boxInf.TrackID)) Then
                    boxList.Add(boxInf.Copy)
                End If
            Next
            Return boxList

        End Function

        ''' <summary>
        ''' 登録内容に変更があったかを判定します。
        ''' </summary>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean

            ' Returns True as soon as any box is Modified, Appended or Deleted; an empty list
            ' gives False.
            For iIndex As Integer = 0 To Me.Count - 1
                If (Me.Item(iIndex).IsEdited) Then Return True
            Next

            Return False

        End Function

        ''' <summary>
        ''' エラー状態のアイテムがあるかを返します。
        ''' </summary>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Returns True if any box is in OnError or OnErrorDuplicate; an empty list gives
            ' False.
            For iIndex As Integer = 0 To Me.Count - 1
                If (Me.Item(iIndex).IsError) Then Return True
            Next

            Return False
        End Function
#End Region

    End Class
End Namespace
