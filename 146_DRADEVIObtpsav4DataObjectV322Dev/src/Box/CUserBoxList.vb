' Keeps an ordered, typed list of CBoxInfo entries on top of CollectionBase. It adds a deep copy,
' an order-sensitive comparison, a search for unused box IDs, and lookups by box ID, owner user
' name and TrackID. The lookups return the result of CBoxInfo.Copy rather than the stored entries,
' so changing a result does not touch this list. GetEmptyBoxId combines the IDs of every stored
' entry with a caller-supplied exclusion list to pick free numbers from 1 to 10000.
#Region " Option "
Option Strict On
Option Explicit On
#End Region

#Region " Impors "
#End Region

Namespace Box
    ''' <summary>
    ''' ユーザーボックスリスト
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV322.Device.Box")> _
    Public Class CUserBoxList
        Inherits System.Collections.CollectionBase

#Region " Constructor "
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

#Region " Property "
        ''' <summary>インデックスを指定してユーザーボックスにアクセスします</summary>
        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                ' CollectionBase throws ArgumentOutOfRangeException for an index outside 0 to
                ' Count - 1.
                Return CType(MyBase.List(index), CBoxInfo)
            End Get
            Set(ByVal Value As CBoxInfo)
                MyBase.List(index) = Value
            End Set
        End Property
#End Region

#Region " Method "
        ''' <summary>
        ''' ユーザーボックスを末尾に追加します
        ''' </summary>
        ''' <returns>追加されたインデックス</returns>
        Public Function Add(ByVal value As CBoxInfo) As Integer
            ' Returns the position where the entry landed, which equals the Count before the call.
            Return MyBase.List.Add(value)
        End Function

        ''' <summary>
        ''' ユーザーボックスのインデックスを取得します
        ''' </summary>
        ''' <param name="value">取得するデータ</param>
        ''' <returns>インデックスを返します</returns>
        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            ' Returns -1 when nothing matches; matching goes through the IList lookup and the
            ' element's Object.Equals, not through the typed Equals overloads in this class.
            Return MyBase.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' 指定されたインデックスにユーザーボックスを挿入します
        ''' </summary>
        ''' <param name="index">挿入するインデックス</param>
        ''' <param name="value">挿入するデータ</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            MyBase.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 指定されたユーザーボックスを削除します
        ''' </summary>
        ''' <param name="value">削除するデータ</param>
        Public Sub Remove(ByVal value As CBoxInfo)
            ' CollectionBase throws ArgumentException when the value is not found in the list.
            MyBase.List.Remove(value)
        End Sub

        ''' <summary>
        ''' 指定されたユーザーボックスがリストにあるかどうか検索します
        ''' </summary>
        ''' <param name="value">検索するデータ</param>
        ''' <returns>存在する場合はtrueを返します</returns>
        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Return MyBase.List.Contains(value)
        End Function

        ''' <summary>
        ''' コピーを作成します
        ''' </summary>
        ''' <returns>コピー</returns>
        Public Function Copy() As CUserBoxList
            ' Each entry goes through CBoxInfo.Copy, so the new list holds its own objects in the
            ' same order.
            Dim objCopy As New CUserBoxList
            For i As Integer = 0 To Me.Count - 1
                objCopy.Add(Me.Item(i).Copy)
            Next
            Return objCopy
        End Function

        ''' <summary>
        ''' 同値比較を行います
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>同値の場合はtrueを返します</returns>
        Public Overloads Function Equals(ByVal objInfo As CUserBoxList) As Boolean
            ' Nothing and a count mismatch return False before any element is touched. The loop
            ' compares position by position, so the same boxes in a different order count as
            ' unequal.
            If objInfo Is Nothing Then
                Return False
            ElseIf objInfo.Count <> Me.Count Then
                Return False
            Else
                For i As Integer = 0 To Me.Count - 1
                    If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
                Next
            End If
            Return True
        End Function

        ''' <summary>
        ''' 空きボックスIDを取得します
        ''' ※指定された件数分取得します
        ''' ※掲示板は除外します
        ''' </summary>
        Public Function GetEmptyBoxId(ByVal MaxCount As Integer, ByVal BulletinBoardBoxIDList As ArrayList) As ArrayList
            '空き番号を確保します
            Dim listAll As ArrayList
            Dim listFind As ArrayList
            ' Upper end of the search range; a number above it is never returned.
            Dim MAX_ID As Long = 10000

            '現在使用中のBOXID一覧
            listAll = New ArrayList
            ' Convert.ToInt64 turns the stored IDs into boxed Long values to match the Long loop
            ' counter. ArrayList.Contains uses Equals, which is False between a boxed Integer and
            ' a boxed Long of the same number. For the same reason, entries in
            ' BulletinBoardBoxIDList must be Long to be excluded. The list must also be
            ' non-Nothing.
            For i As Integer = 0 To Me.Count - 1
                '1-10000の値しか取れないはずですが、念のため
                listAll.Add(Convert.ToInt64(Me.Item(i).BoxID))
            Next

            'IDを検索します
            listFind = New ArrayList
            ' Scans upward from 1 and collects the lowest free IDs. Example: stored IDs 1, 2 and
            ' 4, bulletin list {3}, MaxCount 2. Then 1 and 2 are in use, 3 is excluded and 4 is in
            ' use, so the result is 5 and 6. The count is tested only after an ID is added, so a
            ' MaxCount of 0 or less still yields one ID. When fewer free IDs exist than requested,
            ' the shorter list is returned.
            For i As Long = 1 To MAX_ID
                '使用中のBOXID
                If listAll.Contains(i) = False Then
                    '掲示板BOXID
                    If BulletinBoardBoxIDList.Contains(i) = False Then
                        listFind.Add(i)
                        '必要な件数見つけたら抜ける
                        If (listFind.Count >= MaxCount) Then Exit For
                    End If
                End If
            Next
            GetEmptyBoxId = listFind
        End Function

        ''' <summary>
        ''' アドレス番号を指定してユーザーボックスにアクセスします
        ''' </summary>
        ''' <param name="boxID">アドレス番号</param>
        ''' <returns>ボックス情報オブジェクト</returns>
        ''' <remarks>アイテムが見つからない時には、nullを返します</remarks>
        Public Function ItemByBoxId(ByVal boxID As String) As CBoxInfo
            'パラメータチェック
            If boxID Is Nothing OrElse String.Empty = boxID OrElse boxID.Equals("0") Then
                ' Nothing, the empty string and "0" all mean no ID here and return Nothing without
                ' searching.
                Return Nothing
            End If

            For Each item As CBoxInfo In MyBase.List
                ' The first entry with a matching BoxID wins, so any later duplicates are never
                ' reached.
                If boxID.Equals(item.BoxID) Then
                    Return item.Copy
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' オーナーのユーザー名を指定してユーザーボックスアクセスします
        ''' </summary>
        ''' <param name="ownerUserName">オーナーのユーザー名</param>
        ''' <returns>ボックス情報オブジェクト</returns>
        ''' <remarks>アイテムが見つからない時には、nullを返します</remarks>
        Public Function ItemByOwner(ByVal ownerUserName As String) As CUserBoxList
            'パラメータチェック
            If ownerUserName Is Nothing OrElse String.Empty = ownerUserName OrElse ownerUserName.Equals("0") Then
                ' Bad input gives Nothing, but a valid name with no match gives an empty list, so
                ' callers need to handle both.
                Return Nothing
            End If

            Dim retList As CUserBoxList = New CUserBoxList() '検索結果返却用
            For Each item As CBoxInfo In MyBase.List
                ' Reads CreateInf.UserName on every entry, so each stored entry needs a
                ' non-Nothing CreateInf.
                If ownerUserName.Equals(item.CreateInf.UserName) Then
                    retList.Add(item.Copy)
                End If
            Next
            Return retList
        End Function

        ''' <summary>
        ''' TrackIDでの検索
        ''' </summary>
        Public Function ItemByTrackID(ByVal trackID As String) As CUserBoxList
            'パラメータチェック
            If trackID Is Nothing OrElse String.Empty = trackID OrElse trackID.Equals("0") Then
                ' Same input rule as the other lookups: invalid input gives Nothing, while no
                ' match gives an empty list.
                Return Nothing
            End If

            Dim retList As CUserBoxList = New CUserBoxList() '検索結果返却用
            For Each item As CBoxInfo In MyBase.List
                ' Every matching entry is copied, in list order, so several boxes may share one
                ' TrackID.
                If trackID.Equals(item.TrackID) Then
                    retList.Add(item.Copy)
                End If
            Next
            Return retList
        End Function
#End Region

    End Class
End Namespace
