' Keeps the user boxes as an ordered CollectionBase of CBoxInfo and adds searches over them. It
' also has the list operations, copy and positional comparison shared with the other box lists. It
' finds unused box numbers from 1 to 10000 that clash with neither its own BoxIDs nor a supplied
' bulletin-board ID list. It returns copied boxes matched by BoxID, creator user name or TrackID,
' so callers cannot change the stored boxes through the results.
Namespace Box
''' <summary>
''' UserBoxListに関するクラス
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV34.Device.Box")> _
Public Class CUserBoxList
    Inherits System.Collections.CollectionBase

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' プロパティ
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CBoxInfo
        Get
            Return CType(List(index), CBoxInfo)
        End Get
        Set(ByVal Value As CBoxInfo)
            List(index) = Value
        End Set
    End Property

    ''' <summary>
    ''' 追加
    ''' </summary>
    ''' <param name="value">値</param>
    ''' <returns></returns>
    Public Function Add(ByVal value As CBoxInfo) As Integer
        Return List.Add(value)
    End Function

    ''' <summary>
    ''' インデクス取得
    ''' </summary>
    ''' <param name="value">値</param>
    ''' <returns></returns>
    Public Function IndexOf(ByVal value As CBoxInfo) As Integer
        ' Finds only the same instance, since matching relies on Object.Equals rather than
        ' CBoxInfo's field-wise Equals.
        Return List.IndexOf(value)
    End Function

    ''' <summary>
    ''' 挿入
    ''' </summary>
    ''' <param name="index">位置</param>
    ''' <param name="value">値</param>
    Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
        List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' 削除
    ''' </summary>
    ''' <param name="value">値</param>
    Public Sub Remove(ByVal value As CBoxInfo)
        List.Remove(value)
    End Sub

    ''' <summary>
    ''' チェック
    ''' </summary>
    ''' <param name="value">値</param>
    ''' <returns></returns>
    Public Function Contains(ByVal value As CBoxInfo) As Boolean
        Return List.Contains(value)
    End Function

    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <returns></returns>
    Public Function Copy() As CUserBoxList
        Dim objInfo As New CUserBoxList

        For i As Integer = 0 To Me.Count - 1
            objInfo.Add(Me(i).Copy())
        Next

        Return objInfo
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <param name="objInfo">値</param>
    ''' <returns></returns>
    Public Function Equals(ByVal objInfo As CUserBoxList) As Boolean
        Dim bResult As Boolean

        If objInfo Is Nothing Then
            bResult = False
        Else
            If objInfo.Count <> Me.Count Then
                bResult = False
            Else
                Dim bComp As Boolean = True

                For iIdx As Integer = 0 To Me.Count - 1

                    If objInfo(iIdx).Equals(Me(iIdx)) = False Then
                        bComp = False
                        bResult = bComp
                        Exit For
                    End If
                Next

                bResult = bComp
            End If
        End If

        Return bResult
    End Function

    ''' <summary>
    ''' 未使用ボックSID取得関数
    ''' </summary>
    ''' <param name="MaxCount">取得数</param>
    ''' <param name="BulletinBoardBoxIDList">交流Box番号リスト</param>
    ''' <returns></returns>
    Public Function GetEmptyBoxId(ByVal MaxCount As Integer, ByVal BulletinBoardBoxIDList As ArrayList) As ArrayList
        Dim UsingId As New ArrayList
        For i As Integer = 0 To Count - 1
            ' Every BoxID must be a whole-number string; Convert.ToInt64 raises FormatException
            ' for an empty or non-numeric value. The values are stored as Long so the Contains
            ' checks below compare a boxed Long with a boxed Long.
            UsingId.Add(Convert.ToInt64(Me(i).BoxID))
        Next

        Dim EmptyId As New ArrayList
        '1〜10000迄の間でId利用可能なものを取得する
        Dim num As Long = 1
        ' Scans candidates upward so the lowest free numbers come first. Example: MaxCount 3, used
        ' IDs 1, 2 and 4, and a bulletin-board list holding 5 give 3, 6 and 7. If fewer than
        ' MaxCount numbers are free, every free one up to 10000 is returned.
        While num <= 10000

            ' BulletinBoardBoxIDList must hold Long values to match, since a boxed Integer never
            ' equals a boxed Long. Each Contains call is a linear scan of its list.
            If UsingId.Contains(num) = False _
               AndAlso BulletinBoardBoxIDList.Contains(num) = False _
               Then
                EmptyId.Add(num)
                '必要数以上取得したら終了
                If EmptyId.Count >= MaxCount Then
                    Exit While
                End If
            End If
            num = num + 1
        End While

        Return EmptyId
    End Function

    ''' <summary>
    ''' ボックスIDを元にリストアイテム取得関数
    ''' </summary>
    ''' <param name="boxID">ID</param>
    ''' <returns></returns>
    Public Function ItemByBoxId(ByVal boxID As String) As CBoxInfo
        ' Nothing, empty and "0" are treated as no ID and give Nothing, the same result as an ID
        ' that is not in the list.
        If (boxID Is Nothing) OrElse ("".Equals(boxID)) OrElse ("0".Equals(boxID)) Then Return Nothing
        For Each info As CBoxInfo In Me.List
            ' Returns a copy of the first match, so changes to the result do not reach the list.
            ' Matching is ordinal and case-sensitive.
            If boxID.Equals(info.BoxID) Then Return info.Copy
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' オーナ検索関数
    ''' </summary>
    ''' <param name="ownerUserName">検索対象のオーナ名</param>
    ''' <returns>検索結果のUserBoxList オブジェクト</returns>
    Public Function ItemByOwner(ByVal ownerUserName As String) As CUserBoxList
        ' An invalid owner name gives Nothing, while a valid name with no matching boxes gives an
        ' empty list, so callers need to handle both results.
        If (ownerUserName Is Nothing) OrElse ("".Equals(ownerUserName)) OrElse ("0".Equals(ownerUserName)) Then Return Nothing
        Dim result As New CUserBoxList
        For Each info As CBoxInfo In Me.List
            ' Every box whose creator user name matches is copied into the result, in list order.
            If ownerUserName.Equals(info.CreateInf.UserName) Then result.Add(info.Copy)
        Next
        Return result
    End Function

    ''' <summary>
    ''' 連携サーバーID検索関数
    ''' </summary>
    ''' <param name="trackID">検索対象の連携サーバーID</param>
    ''' <returns>検索結果のUserBoxList オブジェクト</returns>
    Public Function ItemByTrackID(ByVal trackID As String) As CUserBoxList
        If (trackID Is Nothing) OrElse ("".Equals(trackID)) OrElse ("0".Equals(trackID)) Then Return Nothing
        Dim result As New CUserBoxList
        For Each info As CBoxInfo In Me.List
            ' Follows the same pattern as the owner search, matching on TrackID instead.
            If trackID.Equals(info.TrackID) Then result.Add(info.Copy)
        Next
        Return result
    End Function
End Class
End Namespace
