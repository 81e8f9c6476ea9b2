' Holds an ordered list of SNMP users on top of CollectionBase, with typed wrappers for indexing,
' adding, inserting, removing and searching. Copy and Equals go through the users by position. The
' lookups by access type return the first match. IsSetPassword builds on that lookup, fetching the
' "ReadWrite" and then the "ReadOnly" user and checking their password flags.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' XmlSerializer treats this as a collection; the typed indexer and Add tell it that the items
    ''' are CSnmpUser elements.
    ''' </summary>
    <XmlType(TypeName:="UserList")> _
    Public Class CUserList
        Inherits System.Collections.CollectionBase
#Region "Constructors"
        ''' <summary>
        ''' XmlSerializer needs a public parameterless constructor to create the list when reading
        ''' XML.
        ''' </summary>
        Public Sub New()
        End Sub
#End Region

        Default Public Shadows Property Item(ByVal index As Integer) As Parameter.CSnmpUser
            Get
                ' An index outside 0 to Count - 1 raises ArgumentOutOfRangeException from the
                ' underlying list.
                Return CType(List(index), Parameter.CSnmpUser)
            End Get
            Set(ByVal value As Parameter.CSnmpUser)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As Parameter.CSnmpUser) As Integer
            ' Returns the zero-based position of the new user, which equals Count before the call.
            ' For example, adding to a list of 2 returns 2.
            Add = List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As Parameter.CSnmpUser) As Integer
            IndexOf = List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CSnmpUser)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As Parameter.CSnmpUser)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As Parameter.CSnmpUser) As Boolean
            Return (List.Contains(value))
        End Function

#Region " 共通関数 "
        ''' <summary>
        ''' オブジェクトのインスタンスを生成
        ''' </summary>
        ''' <returns>生成されたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CUserList
            Dim objNew As CUserList
            Dim intCnt As Integer

            objNew = New CUserList
            For intCnt = 0 To Me.Count - 1
                ' Copies each user through its own Copy in order, so the new list has the same
                ' order; an empty list gives an empty copy.
                objNew.Add(Me.Item(intCnt).Copy())
            Next

            Copy = objNew
        End Function

        ''' <summary>
        ''' オブジェクトの内容を自身と比較
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>True=同じ/False=異なる</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CUserList) As Boolean
            Dim intCnt As Integer
            ' Returns False for Nothing, so unlike the other Equals methods here it does not raise
            ' an error.
            If objInfo Is Nothing Then Return False
            ' Checking the counts first keeps the loop from indexing past the end of objInfo.
            If Not objInfo.Count = Me.Count Then Return False

            For intCnt = 0 To Me.Count - 1
                ' The comparison depends on order, so two lists with the same users in a different
                ' order compare unequal. The call runs on objInfo's item, so that object's Equals
                ' decides.
                If Not objInfo.Item(intCnt).Equals(Me.Item(intCnt)) Then Return False
            Next
            Return True
        End Function

        ''' <summary>
        ''' 指定のアクセス種別に一致するオブジェクトを返す
        ''' </summary>
        ''' <param name="_AccessType">アクセス種別</param>
        ''' <returns>アクセス種別が一致するオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function GetItemByAccessType(ByVal _AccessType As String) As Parameter.CSnmpUser
            For i As Integer = 0 To Me.Count - 1
                ' With duplicate access types, the first match in list order wins.
                If Me.Item(i).AccessType = _AccessType Then
                    Return Me.Item(i)
                End If
            Next
            'ここにきたときは結果なし
            Return Nothing
        End Function

        ''' <summary>
        ''' 指定のアクセス種別に一致するオブジェクトのインデックスを返す
        ''' </summary>
        ''' <param name="_AccessType">アクセス種別</param>
        ''' <returns>アクセス種別が一致するオブジェクトのインデックス</returns>
        ''' <remarks></remarks>
        Public Function GetIndexByAccessTypeIndex(ByVal _AccessType As String) As Integer
            For i As Integer = 0 To Me.Count - 1
                If Me.Item(i).AccessType = _AccessType Then
                    ' Returns -1 when there is no match, so callers must check the result before
                    ' using it as an index.
                    Return i
                End If
            Next
            'ここにきたときは結果なし
            Return -1
        End Function
        ''' <summary>
        ''' パスワードが設定されているか否か
        ''' </summary>
        ''' <returns>True=設定されている/False=設定されていない</returns>
        ''' <remarks></remarks>
        ''' <history>
        '''   2012/cycle2 複合１セキュリティ番号No.10対応
        ''' </history>
        Public Function IsSetPassword() As Boolean
            ' Both a "ReadWrite" and a "ReadOnly" user must be present. GetItemByAccessType
            ' returns Nothing for a missing one, and reading its flags then raises
            ' NullReferenceException.
            Dim snmpuser As Parameter.CSnmpUser = GetItemByAccessType("ReadWrite")

            ' Or evaluates both flags and gives True when either the authentication or the privacy
            ' password is enabled. A True here returns at once without looking at the read-only
            ' user.
            If snmpuser.IsEnableAuthPassword = True Or snmpuser.IsEnablePrivacyPassword = True Then
                Return True
            End If

            snmpuser = GetItemByAccessType("ReadOnly")

            If snmpuser.IsEnableAuthPassword = True Or snmpuser.IsEnablePrivacyPassword = True Then
                Return True
            End If

            Return False

        End Function
#End Region
    End Class
End Namespace
