' A typed CollectionBase list of user boxes with the same per-element Copy and Equals as the other
' box lists, plus lookups and an ID allocator. The lookups by box ID, owner and TrackID reject
' Nothing, empty and 0 as keys. They return copies rather than the stored objects, so edits to a
' result never reach the list. GetEmptyBoxId scans 1 to 10000 for IDs used neither here nor in a
' supplied bulletin-board ID list. IsEdited and IsError report whether any element is in an edited
' or error state.
Namespace Box

    ''' <summary>
    ''' ユーザーBOXのリスト
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV521.Device.Box")> _
    Public Class CUserBoxList
        Inherits CollectionBase

#Region "プロパティ定義"

        ''' <summary>
        ''' インデックス
        ''' </summary>
        ''' <param name="index"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                ' Valid indexes run from 0 to Count - 1. Any other index throws from the inner
                ' list.
                Return CType(List(index), CBoxInfo)
            End Get
            Set(ByVal value As CBoxInfo)
                List(index) = value
            End Set
        End Property

#End Region

#Region "メンバー関数"

#Region "コレクションに値を追加"

        Public Function Add(ByVal value As CBoxInfo) As Integer
            Return (List.Add(value))
        End Function
#End Region

#Region "コレクションに値を挿入"
        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            List.Insert(index, value)
        End Sub
#End Region

#Region "コレクション内の位置を取得"

        ''' <summary>
        ''' 指定されたオブジェクトの位置を返します
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            ' Matching uses Object.Equals, which CBoxInfo does not override, so only the stored
            ' instance itself is found.
            Return (List.IndexOf(value))
        End Function

#End Region

#Region "コレクションから指定されたオブジェクトを取り除きます"

        ''' <summary>
        ''' 指定されたオブジェクトが最初に現れる箇所をコレクションから取り除きます
        ''' 要素が見つからなかった場合は、例外は発生せず、メソッドは直ちに戻ります
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CBoxInfo)
            List.Remove(value)
        End Sub

#End Region

#Region "コレクションの中に、指定されたオブジェクトがあるか"

        ''' <summary>
        ''' 指定されたオブジェクトがコレクションの中にあるかどうかを判断します
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return (List.Contains(value))
        End Function

#End Region

#Region "ボックス情報リストを複製するメソッド"

        Public Function Copy() As CUserBoxList
            Dim objInfo As New CUserBoxList
            For i As Integer = 0 To Count - 1
                ' Each element is cloned, so the two lists share no box objects.
                objInfo.Add(Item(i).Copy())
            Next
            Return objInfo
        End Function

#End Region

#Region "ボックス情報リストの一致比較関数"

        Public Function Equals(ByVal objInfo As CUserBoxList) As Boolean

            If objInfo Is Nothing Then Return False
            ' Different lengths return False at once. Otherwise boxes are compared in position
            ' order.
            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To Count - 1
                If objInfo.Item(i).Equals(Item(i)) = False Then Return False
            Next

            Return True

        End Function

#End Region



#End Region

#Region "ボックスID計算関数"

        ''' <summary>
        ''' カスタムボックスの空きボックスID取得関数
        ''' </summary>
        ''' <returns>空きボックスIDのリスト</returns>
        ''' <remarks></remarks>
        Public Function GetEmptyBoxId(ByVal MaxCount As Integer, _
                                      ByVal BulletinBoardBoxIDList As ArrayList) As ArrayList
            ' Each BoxID string is parsed to Long. A BoxID that is not a number, including an
            ' empty one, makes Convert.ToInt64 throw FormatException.
            Dim UseBoxIDList As New ArrayList
            For i As Integer = 0 To Me.Count - 1
                UseBoxIDList.Add(Convert.ToInt64(Me.Item(i).BoxID))
            Next

            Dim EmptyBoxIDList As New ArrayList
            ' Candidates are tried in ascending order from 1 to 10000. ArrayList.Contains uses
            ' Object.Equals, so BulletinBoardBoxIDList entries match only if they are boxed Long
            ' values: an Integer 4 does not equal a Long 4.
            For i As Long = 1 To 10000
                If UseBoxIDList.Contains(i) = False AndAlso _
                   BulletinBoardBoxIDList.Contains(i) = False Then
                    EmptyBoxIDList.Add(i)
                    ' For example, with user IDs 1 and 2, bulletin-board ID 4 and MaxCount 2, the
                    ' scan adds 3, then 5, reaches the limit and returns [3, 5]. The check runs
                    ' after each Add, so a MaxCount of zero or less still returns one ID if any is
                    ' free. A range with too few free IDs returns fewer than MaxCount.
                    If EmptyBoxIDList.Count >= MaxCount Then
                        Exit For
                    End If
                End If
            Next

            Return EmptyBoxIDList

        End Function

#End Region

#Region "IDによる検索"

        ''' <summary>
        ''' BOX IDによる検索
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>BOX IDに該当するBOX情報がある場合、  
        ''' そのBOX情報のコピーを返します。  
        ''' （該当しない場合Nothingが戻ります）  
        ''' </remarks>
        Public Function ItemByBoxId(ByVal boxID As String) As CBoxInfo

            ' Nothing, empty and 0 all mean "no box" and return Nothing without scanning.
            If boxID Is Nothing OrElse "".Equals(boxID) OrElse "0".Equals(boxID) Then Return Nothing

            For Each boxInfo As CBoxInfo In List

                ' The first box whose ID matches exactly is returned as a copy. The copy's
                ' EditFlag reads NotRegistered, and changes to it do not reach the list.
                If boxID.Equals(boxInfo.BoxID) Then
                    Return boxInfo.Copy
                End If

            Next

            Return Nothing

        End Function

#End Region

#Region "所有者情報による検索"

        ''' <summary>
        ''' ユーザー名による検索処理
        ''' </summary>
        ''' <param name="ownerUserName">ユーザー名</param>
        ''' <returns>所有者ユーザー名が一致するBOX情報のコピーのリストを返します。  
        ''' （ユーザー名が未指定の場合Nothingが戻ります）</returns>
        ''' <remarks></remarks>
        Public Function ItemByOwner(ByVal ownerUserName As String) As CUserBoxList

            ' An unusable name returns Nothing, while a valid name with no match returns an empty
            ' list, so callers must handle both results.
            If ownerUserName Is Nothing OrElse "".Equals(ownerUserName) OrElse "0".Equals(ownerUserName) Then Return Nothing

            Dim resultList As New CUserBoxList

            For Each boxInfo As CBoxInfo In List

                ' Matches the owner user name held in CreateInf, ordinally and case-sensitively.
                ' Every match is added as a copy, in list order.
                If ownerUserName.Equals(boxInfo.CreateInf.UserName) Then
                    resultList.Add(boxInfo.Copy)
                End If

            Next

            Return resultList

        End Function

#End Region

#Region "TrackID情報による検索"

        ''' <summary>
        ''' TrackIDによる検索処理
        ''' </summary>
        ''' <param name="trackID">TrackID</param>
        ''' <returns>TrackIDが一致するBOX情報のコピーのリストを返します。  
        ''' （TrackIDが未指定の場合Nothingが戻ります）</returns>
        ''' <remarks></remarks>
        Public Function ItemByTrackID(ByVal trackID As String) As CUserBoxList

            ' The same rejection applies as for owner lookups: Nothing, empty or 0 returns
            ' Nothing, and a valid ID with no match returns an empty list.
            If trackID Is Nothing OrElse "".Equals(trackID) OrElse "0".Equals(trackID) Then Return Nothing

            Dim resultList As New CUserBoxList

            For Each boxInfo As CBoxInfo In List

                ' Several boxes can share a TrackID, so every match is collected as a copy instead
                ' of stopping at the first.
                If trackID.Equals(boxInfo.TrackID) Then
                    resultList.Add(boxInfo.Copy)
                End If

            Next

            Return resultList

        End Function

#End Region

#Region "編集中状態検出"
        ''' <summary>
        ''' 編集中のものがあるか？
        ''' </summary>
        ''' <returns>編集中のBoxがある場合、True</returns>
        Public Function IsEdited() As Boolean
            ' Returns True at the first element in the Modified, Appended or Deleted state. An
            ' empty list returns False.
            For i = 0 To Me.Count - 1
                If Me.Item(i).IsEdited Then
                    Return True
                End If
            Next
            Return False
        End Function
#End Region

#Region "不正状態含有検出"
        ''' <summary>
        ''' 不正状態のものがあるか？
        ''' </summary>
        ''' <returns>不正状態のBoxがある場合、True</returns>
        Public Function IsError() As Boolean
            ' Returns True as soon as any element is OnError or OnErrorDuplicate. An empty list
            ' returns False.
            For i = 0 To Me.Count - 1
                If Me.Item(i).IsError Then
                    Return True
                End If
            Next
            Return False
        End Function
#End Region

    End Class

End Namespace
