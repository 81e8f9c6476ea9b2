' Holds an ordered list of CUserInfo entries on CollectionBase and answers questions over the
' whole list. Lookup by authentication number scans from the start and returns the first numeric
' match. The status methods combine each entry's edit-flag checks, and IsCardIdDuplicate compares
' one card value against every other entry that is not deleted. Copy returns element copies, and
' the ICopyPastable members Clone, VersionKey, GetObjectData and DataCount build on Copy and
' Count.
Imports System.Runtime.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common

Namespace UserAuth

    ''' <summary>
    ''' ユーザー情報のコレクション.
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV34.Device.UserAuth")> _
    Public Class CUserInfoCollection
        Inherits System.Collections.CollectionBase
        Implements v2.DataObject.ICopyPastable

        ''' <summary>
        ''' Reads and writes the inner list directly; an index outside 0 to Count - 1 raises
        ''' ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CUserInfo
            Get
                Item = DirectCast(List(index), CUserInfo)
            End Get

            Set(ByVal value As CUserInfo)
                List(index) = value
            End Set
        End Property


        Public Function Add(ByVal value As CUserInfo) As Integer
            Add = List.Add(value)
        End Function


        Public Function IndexOf(ByVal value As CUserInfo) As Integer
            IndexOf = List.IndexOf(value)
        End Function


        Public Sub Insert(ByVal index As Integer, ByVal value As CUserInfo)
            List.Insert(index, value)
        End Sub


        Public Sub Remove(ByVal value As CUserInfo)
            List.Remove(value)
        End Sub


        Public Function Contains(ByVal value As CUserInfo) As Boolean
            Contains = List.Contains(value)
        End Function

        ''' <summary>
        ''' コレクションの複製を作成する.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserInfoCollection
            Dim objInfo As New CUserInfoCollection
            For index As Integer = 0 To Me.Count - 1
                ' Each user is copied through CUserInfo.Copy, so the new list shares no entry or
                ' part object with this one.
                objInfo.Add(Me.Item(index).Copy)
            Next
            Return objInfo
        End Function

        ''' <summary>
        ''' オブジェクトの内容を比較する.
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CUserInfoCollection) As Boolean
            If objInfo Is Nothing Then Return False
            ' Equal only with the same count and pairwise-equal users at the same positions. The
            ' element comparison is CUserInfo.Equals, which ignores EditFlag and IsDisplayValue.
            If objInfo.Count <> Count Then Return False

            For cnt As Integer = 0 To Count - 1
                If Not objInfo.Item(cnt).Equals(Item(cnt)) Then
                    Return False
                End If
            Next

            Return True
        End Function

        ''' <summary>
        ''' 本人認証番号取得
        ''' </summary>
        Public ReadOnly Property ItemByAuthNo(ByVal AuthNo As Integer) As CUserInfo
            Get
                For index As Integer = 0 To Count - 1
                    ' AuthNo is text, so values IsNumeric rejects are skipped and numeric text is
                    ' converted; "007" therefore matches AuthNo 7. The first match is returned,
                    ' and Nothing if there is none.
                    If IsNumeric(Item(index).AuthUserSetting.AuthNo) Then
                        If Convert.ToInt32(Item(index).AuthUserSetting.AuthNo) = AuthNo Then
                            Return Item(index)
                        End If
                    End If
                Next

                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' コレクションの内で有効なログイン名の数を返す.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetEntryCount() As Integer
            Dim cnt As Integer = 0
            For index As Integer = 0 To Me.Count - 1
                ' Counts Registered entries only; Modified, Appended and Deleted entries are not
                ' included.
                If Me.Item(index).EditFlag = CEnumDefine.EEditFlag.Registered Then
                    cnt += 1
                End If
            Next
            Return cnt
        End Function

        ''' <summary>
        ''' 格納しているデータがエラーであるかを示す.(入力エラーデータがあれば, trueが返る)
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            For index As Integer = 0 To Me.Count - 1
                ' Stops at the first entry flagged OnError or OnErrorDuplicate; an empty list
                ' gives False.
                If Me.Item(index).IsError Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' 保持する値が編集済みであるかどうかを返す.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            For index As Integer = 0 To Me.Count - 1
                ' True as soon as one entry is Modified, Appended or Deleted, following
                ' CUserInfo.IsEdited.
                If Me.Item(index).IsEdited Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' カードID重複チェック
        ''' </summary>
        ''' <param name="listIdx">重複チェック除外対象のコレクション内index</param>
        ''' <param name="CardAuthID">カードIDの値</param>
        ''' <returns>True=重複なし、False=重複</returns>
        ''' <remarks></remarks>
        Public Function IsCardIdDuplicate(ByVal listIdx As Integer, ByVal CardAuthID As String) As Boolean
            ' Compares with the VB = operator on strings, which treats Nothing as equal to empty
            ' text. For example, with listIdx 2 and entry 0 holding the same AuthData, the result
            ' is False.
            For index As Integer = 0 To Me.Count - 1
                ' Skipping listIdx lets an entry be checked without matching itself, and a listIdx
                ' of -1 checks every entry; Deleted entries are also skipped, so their card values
                ' never count as taken.
                If index = listIdx Then
                ElseIf Me.Item(index).IsDeleted Then
                ElseIf Me.Item(index).UserAuthData.AuthData = CardAuthID Then
                    '重複あり
                    Return False
                End If
            Next
            '重複なし
            Return True
        End Function

        ''' <summary>
        ''' バージョンチェック用文字列を返す．
        ''' </summary>
        ''' <returns>バージョンチェック用
        ''' 文字列．</returns>
        ''' <remarks></remarks>
        Public Function VersionKey() As String Implements v2.DataObject.ICopyPastable.VersionKey
            ' Fixed version tag for ICopyPastable, the same one the track collection returns.
            Return "DataObjectV34"
        End Function

        ''' <summary>
        ''' このインスタンスの複製を作成する．
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Clone() As Object Implements v2.DataObject.ICopyPastable.Clone
            ' Returns the deep copy from Copy, typed as Object for the interface.
            Return Copy()
        End Function

        ''' <summary>
        ''' オブジェクトを直列化
        ''' </summary>
        ''' <param name="info"></param>
        ''' <param name="context"></param>
        ''' <remarks></remarks>
        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements v2.DataObject.ICopyPastable.GetObjectData
            'クラス名を保存する.
            info.SetType(GetType(CUserInfoCollection))
        End Sub

        ''' <summary>
        ''' データ数
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function DataCount() As Integer Implements v2.DataObject.ICopyPastable.DataCount
            ' Same value as the CollectionBase Count.
            Return Count
        End Function

    End Class

End Namespace
