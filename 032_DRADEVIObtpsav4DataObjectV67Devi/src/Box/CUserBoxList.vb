' A typed CollectionBase list of CBoxInfo that adds lookups to the usual add, insert, remove, Copy
' and Equals. GetEmptyBoxId picks free numeric box IDs from 1 to 10000 that are used neither here
' nor in a given bulletin-board ID list. ItemByBoxId, ItemByOwner and ItemByTrackID return copies
' of matching boxes, so callers cannot change the list through them. IsEdited and IsError report
' whether any element carries an edit or error flag.
Imports System
Imports System.Collections
Imports System.Xml.Serialization

Namespace Box
    <XmlType(Namespace:="DataObjectV67.Device.Box")>
    Public Class CUserBoxList
        Inherits CollectionBase

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' インデクサ
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public Property [Item](ByVal index As Integer) As CBoxInfo
            Get
                ' An index outside 0 to Count-1 throws ArgumentOutOfRangeException.
                Return CType(List(index), CBoxInfo)
            End Get
            Set(ByVal Value As CBoxInfo)
                List(index) = Value
            End Set
        End Property

        'メソッド---------------------------------------------------------------------------------------

        ''' <summary>
        ''' 追加
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CBoxInfo) As Integer
            Return (List.Add(value))
        End Function

        ''' <summary>
        ''' インデクスの検索
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            ' Uses the inner list's object equality, not CBoxInfo's typed Equals.
            Return (List.IndexOf(value))
        End Function

        ''' <summary>
        ''' 挿入
        ''' </summary>
        ''' <param name="index"></param>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 削除
        ''' </summary>
        ''' <param name="value"></param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CBoxInfo)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 存在チェック
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' コピーを生成する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserBoxList
            Dim returnValue As New CUserBoxList
            For index As Integer = 0 To Me.Count - 1
                ' Each box is copied, so the result can be edited without touching this list.
                returnValue.Add(Me(index).Copy())
            Next index
            Return returnValue
        End Function

        ''' <summary>
        ''' 等価比較関数
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CUserBoxList) As Boolean

            Dim objfield As CUserBoxList

            If objInfo Is Nothing Then
                Return False
            End If

            objfield = objInfo

            ' Lists of different length are unequal without any element comparison.
            If objfield.Count <> Me.Count Then
                Return False
            End If

            For index As Integer = 0 To Me.Count - 1
                ' The comparison is order-sensitive, and each element of the argument must be
                ' non-Nothing.
                If objfield(index).Equals(Me(index)) = False Then
                    Return False
                End If
            Next index

            Return True

        End Function

        ''' <summary>
        ''' 未使用ボックスIDの取得
        ''' </summary>
        ''' <param name="MaxCount">獲得すべき数</param>
        ''' <param name="BulletinBoardBoxIDList">掲示板ボックスIDリスト</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetEmptyBoxId(ByVal MaxCount As Integer, ByVal BulletinBoardBoxIDList As ArrayList) As ArrayList

            'ボックスIDはString型だがInt64として比較する。
            '0やスペースが入っている場合も数値として算出する。

            Dim AllRegisteredBoxIDList As New ArrayList
            For index As Integer = 0 To Me.Count - 1
                ' Each BoxID must parse as a 64-bit integer. "007" becomes 7 and surrounding
                ' spaces are accepted, a Nothing ID gives 0, which lies outside the searched
                ' range, and an empty or non-numeric ID makes Convert.ToInt64 throw
                ' FormatException.
                AllRegisteredBoxIDList.Add(Convert.ToInt64(Me(index).BoxID))
            Next

            Dim EmptyBoxIDList As New ArrayList
            ' Candidates are scanned upward from 1, so the lowest free IDs come first. If fewer
            ' than MaxCount IDs are free in 1 to 10000, the result is shorter.
            For num As Int64 = 1 To 10000
                ' Only boxed Int64 values match. BulletinBoardBoxIDList must be non-Nothing and
                ' hold Int64 entries, since Integer or String entries never equal num. Each
                ' Contains is a linear scan.
                If AllRegisteredBoxIDList.Contains(num) = True _
                    OrElse BulletinBoardBoxIDList.Contains(num) = True Then
                    Continue For
                Else
                    EmptyBoxIDList.Add(num)
                End If

                ' This check runs only after an ID has been added, so a MaxCount of 0 or less
                ' still returns one ID. Example: registered 1, 2 and 4, bulletin 3, MaxCount 2:
                ' IDs 1 to 4 are skipped, 5 and 6 are added, and the loop exits with [5, 6].
                If MaxCount <= EmptyBoxIDList.Count Then
                    Exit For
                End If
            Next

            Return EmptyBoxIDList
        End Function

        ''' <summary>
        ''' ボックスIDによるボックス検索
        ''' </summary>
        ''' <param name="boxID"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ItemByBoxId(ByVal boxID As String) As CBoxInfo
            ' Nothing, "" and "0" return Nothing, and so does an ID with no match, so the two
            ' cases look the same to the caller.
            If boxID Is Nothing OrElse "".Equals(boxID) OrElse "0".Equals(boxID) Then
                Return Nothing
            End If

            For Each BoxInfo As CBoxInfo In List
                ' Exact, case-sensitive text match, unlike the numeric reading in GetEmptyBoxId,
                ' so "7" does not find a box whose ID is "007". The first match wins, and a copy
                ' is returned.
                If boxID.Equals(BoxInfo.BoxID) Then
                    Return BoxInfo.Copy
                End If
            Next

            Return Nothing
        End Function

        ''' <summary>
        ''' ボックスオーナによるボックス一覧
        ''' </summary>
        ''' <param name="ownerUserName"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ItemByOwner(ByVal ownerUserName As String) As CUserBoxList
            ' Invalid input returns Nothing, but a valid name with no match returns an empty list,
            ' so callers need to handle both.
            If ownerUserName Is Nothing OrElse "".Equals(ownerUserName) OrElse "0".Equals(ownerUserName) Then
                Return Nothing
            End If


            Dim returnValue As New CUserBoxList
            For Each BoxInfo As CBoxInfo In List
                ' Compares against the owner name in CreateInf. Each match is copied into the new
                ' list in its original order.
                If ownerUserName.Equals(BoxInfo.CreateInf.UserName) Then
                    returnValue.Add(BoxInfo.Copy)
                End If
            Next

            Return returnValue
        End Function

        ''' <summary>
        ''' ユーザID(1Byte英数印字可能文字 ≦ 11Byte)によるボックス一覧
        ''' </summary>
        ''' <param name="trackID"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ItemByTrackID(ByVal trackID As String) As CUserBoxList
            If trackID Is Nothing OrElse "".Equals(trackID) OrElse "0".Equals(trackID) Then
                Return Nothing
            End If

            Dim returnValue As New CUserBoxList
            For Each BoxInfo As CBoxInfo In List
                ' TrackID is matched as exact text, and matches are copied in list order. An
                ' invalid trackID returns Nothing rather than an empty list.
                If trackID.Equals(BoxInfo.TrackID) Then
                    returnValue.Add(BoxInfo.Copy)
                End If
            Next

            Return returnValue
        End Function

        ''' <summary>
        ''' 編集されているフラグの確認
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function IsEdited() As Boolean
            ' Returns True as soon as one element is Modified, Appended or Deleted. An empty list
            ' returns False.
            For index As Integer = 0 To Me.Count - 1
                If Me(index).IsEdited = True Then
                    Return True
                End If
            Next

            Return False
        End Function

        ''' <summary>
        ''' エラーフラグの確認
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function IsError() As Boolean
            ' The same scan for the two error flags. An empty list returns False.
            For index As Integer = 0 To Me.Count - 1
                If Me(index).IsError = True Then
                    Return True
                End If
            Next

            Return False
        End Function

    End Class
End Namespace
