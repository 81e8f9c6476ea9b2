' Keeps an ordered, typed list of CUserInfo entries for user authentication and exposes it to
' copy-paste handling through ICopyPastable. Every query scans the list in index order and leaves
' per-entry judgements, such as errors, edits, deletion and edit flag, to CUserInfo. Copy and
' Clone build a new list from each element's Copy. Equals compares element by element in position
' order, so reordering makes two lists unequal.
Imports System.Xml.Serialization
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.DataObjectUtility

Namespace UserAuth
    ''' <summary>
    ''' Class CUserInfoCollection
    ''' </summary>
    <XmlType(Namespace:="DataObjectV613.Device.UserAuth")> _
    Public Class CUserInfoCollection
        Inherits CollectionBase
        Implements v2.DataObject.ICopyPastable

#Region "Constructor"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

#End Region

#Region "Property"

        ''' <summary>
        ''' 配列演算子を実装します。
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CUserInfo
            Get
                Return CType(List.Item(index), CUserInfo)
            End Get
            Set(ByVal value As CUserInfo)
                List.Item(index) = value
            End Set
        End Property

#End Region

#Region "Method"

        ''' <summary>
        ''' 要素を追加します。
        ''' </summary>
        Public Function Add(ByVal value As CUserInfo) As Integer
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' 要素の検索をします。
        ''' </summary>
        Public Function IndexOf(ByVal value As CUserInfo) As Integer
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' 要素を設定した位置に挿入します。
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CUserInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 要素を削除します。
        ''' </summary>
        Public Sub Remove(ByVal value As CUserInfo)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 引数の要素が存在するかを返します。
        ''' </summary>
        Public Function Contains(ByVal value As CUserInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' AuthNoを検索キーとしてCUserInfoオブジェクトを返します。
        ''' </summary>
        ''' <param name="AuthNo">キーとなるAuthNo</param>
        ''' <returns>なければNothing</returns>
        Public ReadOnly Property ItemByAuthNo(ByVal AuthNo As Integer) As CUserInfo
            Get
                For i As Integer = 0 To (Me.Count - 1)
                    ' Entries whose AuthNo is not numeric are skipped instead of reaching the
                    ' conversion. The first matching entry is returned, so a duplicate AuthNo
                    ' later in the list is never found.
                    If IsNumeric(Me.Item(i).AuthUserSetting.AuthNo) _
                        AndAlso Convert.ToInt32(Me.Item(i).AuthUserSetting.AuthNo) = AuthNo Then
                        Return Item(i)
                    End If
                Next

                ' Nothing means no entry carries that AuthNo, which includes the case of an empty
                ' list.
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' 自クラスのコピーを返します。
        ''' </summary>
        Public Function Copy() As CUserInfoCollection
            Dim cln As New CUserInfoCollection

            For i As Integer = 0 To Count - 1
                cln.Add(Me(i).Copy)
            Next

            Return cln
        End Function

        ''' <summary>
        ''' 自クラスと比較を行います。
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CUserInfoCollection) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False

            For i As Integer = 0 To Me.Count - 1
                ' Calls the CUserInfo Equals overload on objInfo's element, so equality means
                ' whatever that overload checks.
                If objInfo.Item(i).Equals(Me(i)) = False Then Return False
            Next

            Return True
        End Function

        ''' <summary>
        ''' 登録されているユーザー数を返します
        ''' </summary>
        Public Function GetEntryCount() As Integer
            Dim cnt As Integer = 0
            For i As Integer = 0 To Count - 1
                ' Only Registered entries count. Entries with any other edit flag stay in the list
                ' but are excluded, so the result can be smaller than Count.
                If Me.Item(i).EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered Then
                    cnt += 1
                End If
            Next
            Return cnt
        End Function

        ''' <summary>
        ''' データにエラーがあるかを返します。
        ''' </summary>
        Public Function IsError() As Boolean
            ' Returns True at the first entry that reports an error; an empty list returns False.
            For i As Integer = 0 To (Me.Count - 1)
                If (Me.Item(i).IsError()) Then
                    Return True
                End If
            Next

            Return False
        End Function

        ''' <summary>
        ''' データが編集されているかを返します。
        ''' </summary>
        Public Function IsEdited() As Boolean
            ' Uses the same short-circuit scan as IsError, applied to edits.
            For i As Integer = 0 To (Me.Count - 1)
                If (Me.Item(i).IsEdited()) Then
                    Return True
                End If
            Next

            Return False
        End Function

        ''' <summary>カード認証IDの重複をチェックする</summary>
        ''' <returns>重複していなければtrueを返す</returns>
        Public Function IsCardIdDuplicate(ByVal listIdx As Integer, ByVal CardAuthID As String) As Boolean
            ' Returns True when no other live entry uses CardAuthID and False at the first clash.
            ' listIdx is the caller's own position and is skipped, and deleted entries are
            ' ignored. Example: with entries at 0 and 1 both holding "123", calling with listIdx 0
            ' and "123" returns False because entry 1 matches. An index outside the list, such as
            ' -1, checks against every entry.
            For i As Integer = 0 To (Me.Count - 1)
                ' VB's = on strings treats Nothing and "" as equal. An empty CardAuthID therefore
                ' clashes with any live entry whose AuthData is Nothing or empty.
                If i <> listIdx AndAlso Not Me.Item(i).IsDeleted() AndAlso Me.Item(i).UserAuthData.AuthData = CardAuthID Then
                    Return False
                End If
            Next
            Return True
        End Function

#End Region

#Region "Implements ICopyPastable"

        ''' <summary>
        ''' 自クラスのデータバージョンを返します。
        ''' </summary>
        Public Function VersionKey() As String Implements v2.DataObject.ICopyPastable.VersionKey
            ' This is the same version name as the DataObjectV613 namespace.
            Return "DataObjectV613"
        End Function

        ''' <summary>
        ''' 自クラスの複製を返します。
        ''' </summary>
        Public Function Clone() As Object Implements v2.DataObject.ICopyPastable.Clone
            ' Returns Copy(), so the clone is a new collection holding each element's Copy result.
            Return Copy()
        End Function

        ''' <summary>
        ''' クラスの情報をシリアル化します。
        ''' </summary>
        Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements v2.DataObject.ICopyPastable.GetObjectData
            ' Only the type is recorded; no element data is added to the SerializationInfo.
            info.SetType(GetType(CUserInfoCollection))
        End Sub

        Public Function DataCount() As Integer Implements v2.DataObject.ICopyPastable.DataCount
            ' Returns Count directly, so entries are counted whether or not they are flagged as
            ' deleted.
            Return Count
        End Function

#End Region

    End Class
End Namespace

