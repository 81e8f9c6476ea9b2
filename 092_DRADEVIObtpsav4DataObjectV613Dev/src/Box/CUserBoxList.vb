Imports System.Xml.Serialization

Namespace Box
    ''' <summary>
    ''' ユーザー登録BOXコレクション
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV613.Device.Box")> _
    Public Class CUserBoxList
        Inherits CollectionBase
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Retrieves the CBoxInfo instance at the specified index.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                Return CType(List.Item(index), CBoxInfo)
            End Get
            Set(ByVal Value As CBoxInfo)
                List.Item(index) = Value
            End Set
        End Property

        ''' <summary>
        ''' Adds a CBoxInfo instance to the end of the CBoxInfo collection.
        ''' </summary>
        Public Function Add(ByVal Value As CBoxInfo) As Integer
            Return List.Add(Value)
        End Function

        ''' <summary>
        ''' Returns the index of the first occurrence of a CBoxInfo instance in a collection.
        ''' </summary>
        Public Function IndexOf(ByVal Value As CBoxInfo) As Integer
            Return List.IndexOf(Value)
        End Function

        ''' <summary>
        ''' Inserts a CBoxInfo instance into the CBoxInfo
        ''' collection at the specified index.
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal Value As CBoxInfo)
            List.Insert(index, Value)
        End Sub

        ''' <summary>
        ''' Removes the first occurrence of a specific CBoxInfo instance from the collection.
        ''' </summary>
        Public Sub Remove(ByVal Value As CBoxInfo)
            List.Remove(Value)
        End Sub

        ''' <summary>
        ''' Determines whether a CBoxInfo instance is in the CBoxInfo collection.
        ''' </summary>
        Public Function Contains(ByVal Value As CBoxInfo) As Boolean
            Return List.Contains(Value)
        End Function

        ''' <summary>
        ''' ディープコピー
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserBoxList
            Dim _copy As New CUserBoxList
            For i As Integer = 0 To Me.Count - 1
                ' Copies each box and keeps the order. A Nothing entry makes this throw.
                _copy.Add(Me.Item(i).Copy)
            Next
            Return _copy
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CUserBoxList) As Boolean
            If objInfo Is Nothing Then Return False
            If Not objInfo.Count = Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                ' The comparison depends on order, so the same boxes in a different order compare
                ' unequal. This overloads Object.Equals rather than overriding it.
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' 空きBOXIDを取得
        ''' </summary>
        ''' <param name="MaxCount">検索最大数</param>
        ''' <returns>引数MaxCount個の空きBOXID</returns>
        ''' <remarks></remarks>
        Public Function GetEmptyBoxId(ByVal MaxCount As Integer, ByVal BulletinBoardBoxIDList As ArrayList) As ArrayList
            Dim boxIDList As New ArrayList
            For i As Integer = 0 To Me.Count - 1
                ' BoxIDs are stored as boxed Int64 because ArrayList.Contains compares with
                ' Object.Equals, so a Long ID matches only another Long, never a String or
                ' Integer. Each BoxID must convert to a whole number, or Convert throws.
                boxIDList.Add(Convert.ToInt64(Me.Item(i).BoxID))
            Next

            Dim emptyBoxIDList As New ArrayList
            ' Scans IDs 1 to 10000 in ascending order and collects the lowest free ones. Example:
            ' in use 1, 2 and 4, bulletin board 3, MaxCount 2 gives 5 and 6. If the range runs out
            ' first, fewer than MaxCount come back.
            For currentID As Long = 1 To 10000
                If Not boxIDList.Contains(currentID) Then
                    '掲示板BOXは除く
                    If Not BulletinBoardBoxIDList.Contains(currentID) Then
                        emptyBoxIDList.Add(currentID)
                        ' The count is tested after the Add, so a MaxCount of zero or less still
                        ' returns one ID.
                        If emptyBoxIDList.Count >= MaxCount Then
                            Exit For
                        End If
                    End If
                End If
            Next
            Return emptyBoxIDList
        End Function

        ''' <summary>
        ''' BOXIDをキーにして返されます。
        ''' </summary>
        ''' <param name="boxID">BOXID</param>
        ''' <returns>BOXID が設定されていない場合は、Nothing を返します。</returns>
        ''' <remarks></remarks>
        Public Function ItemByBoxId(ByVal boxID As String) As CBoxInfo
            ' Nothing, empty and "0" all mean no box, so they are never searched for.
            If boxID Is Nothing OrElse "".Equals(boxID) OrElse "0".Equals(boxID) Then
                Return Nothing
            End If
            For Each box As CBoxInfo In Me.List
                If boxID.Equals(box.BoxID) Then
                    ' Returns a copy of the first match, so changes to the result do not reach
                    ' this list. Matching is exact string comparison, so "01" does not find "1".
                    Return box.Copy
                End If
            Next
            '見つからなかった・・・。
            Return Nothing
        End Function

        ''' <summary>
        ''' 所有者の一致するCBoxInfoコレクションを返されます。
        ''' </summary>
        ''' <param name="ownerUserName">所有者ユーザー名</param>
        ''' <returns>ownerUserName に一致する UserName を持つ CBoxInfo のコレクションの
        ''' インスタンスを返します。
        ''' ownerUserName が設定されていない場合は、Nothing を返します。</returns>
        ''' <remarks></remarks>
        Public Function ItemByOwner(ByVal ownerUserName As String) As CUserBoxList
            If ownerUserName Is Nothing OrElse "".Equals(ownerUserName) OrElse "0".Equals(ownerUserName) Then
                ' An unset owner gives Nothing, but an owner with no boxes gives an empty list.
                ' Callers must tell these apart.
                Return Nothing
            End If
            Dim BoxInfoList As New CUserBoxList
            For Each box As CBoxInfo In Me.List
                ' Every box must have CreateInf set, or this throws.
                If ownerUserName.Equals(box.CreateInf.UserName) Then
                    BoxInfoList.Add(box.Copy)
                End If
            Next
            Return BoxInfoList
        End Function

        ''' <summary>
        ''' トラックIDの一致するCBoxInfoのコレクションを返されます。
        ''' </summary>
        ''' <param name="trackID">トラックID</param>
        ''' <returns>trackID に一致する TrackID を持つ CBoxInfo のコレクションの
        ''' インスタンスを返します。
        ''' trackID が設定されていない場合は、Nothing を返します。</returns>
        ''' <remarks></remarks>
        Public Function ItemByTrackID(ByVal trackID As String) As CUserBoxList
            If trackID Is Nothing OrElse "".Equals(trackID) OrElse "0".Equals(trackID) Then
                Return Nothing
            End If
            Dim trackInfoList As New CUserBoxList
            For Each box As CBoxInfo In Me.List
                If trackID.Equals(box.TrackID) Then
                    ' Matching boxes are added as copies, in list order.
                    trackInfoList.Add(box.Copy)
                End If
            Next
            Return trackInfoList
        End Function

        ''' <summary>
        ''' チェック処理
        ''' </summary>
        ''' <returns>True:編集有、False:編集無</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            Dim _curInfo As CBoxInfo
            For i As Integer = 0 To Me.Count - 1
                _curInfo = Me.Item(i)
                ' Stops at the first edited box. An empty list returns False.
                If _curInfo.IsEdited Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' チェック処理
        ''' </summary>
        ''' <returns>True:エラー有、False:エラー無</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            Dim _curInfo As CBoxInfo
            For i As Integer = 0 To Me.Count - 1
                _curInfo = Me.Item(i)
                If _curInfo.IsError Then Return True
            Next
            Return False
        End Function

    End Class

End Namespace
