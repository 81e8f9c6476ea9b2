' Represents one entry in a numbered list of authentication servers: its index, a persisted
' registered flag, a server type string, and one settings object per supported kind (Active
' Directory, NTLM, LDAP), with the type string telling which one applies. All three settings
' objects are created in the constructor, so Copy, Equals and SetDefault call into them without
' Nothing checks. EditFlag records the entry's editing state, and the Is... predicates group its
' values into registered, edited, error and deleted views. IsDefault and IsAlternateServer compare
' the index numerically against a server number passed in.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.Common.CEnumDefine

Namespace UserAuth.Parameter

    ''' <summary>
    ''' 認証システム連携サーバー情報をあらわすクラス
    ''' </summary>
    <XmlType(TypeName:="AuthenticationServerInfo")> _
    Public Class CAuthenticationServerInfo

        ''' <summary>
        ''' The index is kept as text. IsDefault and IsAlternateServer compare it as a number, while
        ''' Equals compares it as an exact string, so "1" and "01" match in the former but not in
        ''' Equals.
        ''' </summary>
        Private myIndex As String
        ''' <summary>
        ''' Persisted as the text "True" or "False"; IsEntryInfo gives the Boolean view of it.
        ''' </summary>
        Private myEntry As String
        Private myServerName As String
        Private myServerType As String
        Private myActiveDirectoryInfo As CActiveDirectoryInfo
        Private myNtlmInfo As CNtlmInfo
        Private myLdapServerInfo As CLdapServerInfo
        ''' <summary>
        ''' Tracks the editing state apart from Entry. Copy carries it over but Equals ignores it,
        ''' so an entry whose flag changed but whose data did not still compares equal.
        ''' </summary>
        Private myEditFlag As EEditFlag

#Region "Constant"
        Public Const ServerType_ActiveDirectory As String = "ActiveDirectory"
        Public Const ServerType_Ntlm As String = "Ntlm"
        Public Const ServerType_Ntlmv2 As String = "Ntlmv2"
        Public Const ServerType_Ldap As String = "Ldap"

#End Region

        ''' <summary>
        ''' [必須] 連番No.を取得・設定します。
        ''' </summary>
        Public Property [Index]() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal value As String)
                Me.myIndex = value
            End Set
        End Property

        ''' <summary>
        ''' [必須]登録の有無を取得・設定します。
        ''' </summary>
        ''' <remarks>「登録されている／登録されていない」のフラグであり、「表示している・表示していない」を意味しません。</remarks>
        Public Property [Entry]() As String
            Get
                Return Me.myEntry
            End Get
            Set(ByVal value As String)
                Me.myEntry = value
            End Set
        End Property

        ''' <summary>
        ''' サーバー名　を取得・設定します。
        ''' </summary>
        <XmlIgnore()> _
        Public Property [ServerName]() As String
            Get
                ' The XmlIgnore attribute keeps this out of the XML, so after deserialization it
                ' holds the constructor's empty value; Copy and Equals still include it.
                Return Me.myServerName
            End Get
            Set(ByVal value As String)
                Me.myServerName = value
            End Set
        End Property

        ''' <summary>
        ''' サーバーの種類を取得・設定します。
        ''' </summary>
        Public Property [ServerType]() As String
            Get
                Return Me.myServerType
            End Get
            Set(ByVal value As String)
                ' Expected to be one of the ServerType_ constants, since WhatIsMyServerType
                ' recognizes only those four exact strings.
                Me.myServerType = value
            End Set
        End Property

        ''' <summary>
        ''' Active Directory の連携サーバーの情報を取得・設定します。
        ''' </summary>
        Public Property [ActiveDirectoryInfo]() As CActiveDirectoryInfo
            Get
                Return Me.myActiveDirectoryInfo
            End Get
            Set(ByVal value As CActiveDirectoryInfo)
                Me.myActiveDirectoryInfo = value
            End Set
        End Property

        ''' <summary>
        ''' NTLMv1/NTLMv2 の連携サーバーの情報を取得・設定します。
        ''' </summary>
        Public Property [NtlmInfo]() As CNtlmInfo
            Get
                Return Me.myNtlmInfo
            End Get
            Set(ByVal value As CNtlmInfo)
                Me.myNtlmInfo = value
            End Set
        End Property

        ''' <summary>
        ''' LDAP の連携サーバーの情報を取得・設定します。
        ''' </summary>
        Public Property [LdapServerInfo]() As CLdapServerInfo
            Get
                Return Me.myLdapServerInfo
            End Get
            Set(ByVal value As CLdapServerInfo)
                Me.myLdapServerInfo = value
            End Set
        End Property

        ''' <summary>
        ''' 編集状態
        ''' </summary>
        Public Property [EditFlag]() As EEditFlag
            Get
                Return Me.myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                Me.myEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' 初期化処理
        ''' </summary>
        Public Sub New()
            ' The defaults describe an unregistered Active Directory entry at index 1 with
            ' EditFlag NotRegistered.
            Me.myIndex = "1"
            Me.myEntry = "False"
            Me.myServerName = ""
            Me.myServerType = CAuthenticationServerInfo.ServerType_ActiveDirectory
            Me.myActiveDirectoryInfo = New CActiveDirectoryInfo
            Me.myNtlmInfo = New CNtlmInfo
            Me.myLdapServerInfo = New CLdapServerInfo
            Me.myEditFlag = EEditFlag.NotRegistered
        End Sub

        ''' <summary>
        ''' 認証システム連携サーバー情報をコピーします
        ''' </summary>
        Public Function Copy() As CAuthenticationServerInfo
            ' The settings objects are duplicated through their own Copy methods. EditFlag is
            ' copied as well, even though Equals does not compare it.
            Return New CAuthenticationServerInfo With {
                    .Index = Me.Index,
                    .Entry = Me.Entry,
                    .ServerName = Me.ServerName,
                    .ServerType = Me.ServerType,
                    .ActiveDirectoryInfo = Me.ActiveDirectoryInfo.Copy,
                    .NtlmInfo = Me.NtlmInfo.Copy,
                    .LdapServerInfo = Me.LdapServerInfo.Copy,
                    .EditFlag = Me.EditFlag
            }
        End Function

        ''' <summary>
        ''' 認証システム連携サーバー情報とを比較します。
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAuthenticationServerInfo) As Boolean
            ' objInfo and this instance's Index, Entry, ServerName and ServerType must not be
            ' Nothing. All three settings objects are compared whatever ServerType says, so
            ' settings for an unused server kind still affect the result.
            With objInfo
                If Not Me.Index.Equals(.Index) Then Return False
                ' Entry is compared case-insensitively, so "True" as written by IsEntryInfo equals
                ' "true" or "TRUE" read from elsewhere.
                If Not (Me.Entry.ToUpper.Equals(.Entry.ToUpper)) Then Return False
                If Not Me.ServerName.Equals(.ServerName) Then Return False
                If Not Me.ServerType.Equals(.ServerType) Then Return False
                If Not Me.ActiveDirectoryInfo.Equals(.ActiveDirectoryInfo) Then Return False
                If Not Me.NtlmInfo.Equals(.NtlmInfo) Then Return False
                If Not Me.LdapServerInfo.Equals(.LdapServerInfo) Then Return False
            End With
            Return True
        End Function

#Region " EditFlag プロパティの相互変換処理 "
        ''' <summary>
        ''' [必須]登録の有無を取得・設定します。
        ''' </summary>
        ''' <remarks>「登録されている／登録されていない」のフラグであり、「表示している・表示していない」を意味しません。</remarks>
        <XmlIgnore()> _
        Public Property [IsEntryInfo]() As Boolean
            Get
                ' CBool accepts "True" or "False" in any case, and also numeric text ("1" gives
                ' True, "0" gives False). Other text, such as "", raises InvalidCastException.
                Return CBool(Me.myEntry)
            End Get
            Set(ByVal value As Boolean)
                ' CStr of a Boolean yields "True" or "False", which is the form Equals and CBool
                ' expect.
                Me.myEntry = CStr(value)
            End Set
        End Property

#End Region

#Region "CheckEditFlag"
        ''' <summary>
        ''' 登録済みか確認
        ''' </summary>
        Public Function IsEntry() As Boolean
            ' Added, Edited and Registered count as registered; any other EditFlag value,
            ' including Deleted and the error values, does not.
            Select Case Me.EditFlag
                Case EEditFlag.Added, EEditFlag.Edited, EEditFlag.Registered
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' 編集されたか確認
        ''' </summary>
        Public Function IsEdited() As Boolean
            ' Deleted counts as edited here even though IsEntry rejects it, so a pending deletion
            ' is reported as an unsaved change.
            Select Case Me.EditFlag
                Case EEditFlag.Added, EEditFlag.Edited, EEditFlag.Deleted
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' 編集エラーか確認
        ''' </summary>
        Public Function IsError() As Boolean
            ' These are the only two values treated as errors, and they are disjoint from the
            ' IsEntry set.
            Select Case Me.EditFlag
                Case EEditFlag.RegisterError, EEditFlag.ParseError
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' 削除されたか確認
        ''' </summary>
        Public Function IsDeleted() As Boolean
            Select Case Me.EditFlag
                Case EEditFlag.Deleted
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' 有効かを確認
        ''' </summary>
        Public Function IsExist() As Boolean
            ' An entry exists when it is registered or in an error state: NotRegistered and
            ' Deleted give False, while ParseError gives True. Or evaluates both calls, which only
            ' read EditFlag.
            Return Me.IsEntry() Or Me.IsError()
        End Function
#End Region

        ''' <summary>
        ''' デフォルトサーバーのため設定を行えないのか判断します。
        ''' </summary>
        ''' <param name="strDefaultNo">デフォルトサーバー番号</param>
        ''' <returns>TRUE:デフォルトサーバーのため設定を行えない</returns>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean

            '数字以外はある得ないのでFALSE
            If Not IsNumeric(myIndex) Then Return False
            ' IsNumeric guards both conversions. CInt then rounds, so index "2" matches "2.0" and
            ' also "1.5", which banker's rounding takes to 2.
            If Not IsNumeric(strDefaultNo) Then Return False

            If CInt(myIndex) = CInt(strDefaultNo) Then
                Return True
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' 代替サーバー機能として設定できないのか判断します。
        ''' </summary>
        ''' <param name="strAlternateServerNumber">代替サーバー機能として設定しているサーバー番号</param>
        ''' <returns>TRUE:設定することが出来ない</returns>
        Public Function IsAlternateServer(ByVal strAlternateServerNumber As String) As Boolean
            '数字以外はある得ないのでFALSE
            If Not IsNumeric(myIndex) Then Return False
            ' Uses the same numeric comparison as IsDefault, here against the alternate-server
            ' number.
            If Not IsNumeric(strAlternateServerNumber) Then Return False

            If CInt(myIndex) = CInt(strAlternateServerNumber) Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' 自身のサーバータイプをチェックします、
        ''' </summary>
        Public Function WhatIsMyServerType() As AuthServerType
            ' Matches the four ServerType_ constants exactly and case-sensitively. Any other
            ' string falls through the Select, and the function returns AuthServerType's default
            ' value.
            Select Case myServerType
                Case CAuthenticationServerInfo.ServerType_ActiveDirectory
                    Return AuthServerType.ActiveDirectory
                Case CAuthenticationServerInfo.ServerType_Ntlm
                    Return AuthServerType.Ntlm
                Case CAuthenticationServerInfo.ServerType_Ntlmv2
                    Return AuthServerType.Ntlmv2
                Case CAuthenticationServerInfo.ServerType_Ldap
                    Return AuthServerType.Ldap
            End Select
        End Function

        ''' <summary>
        ''' デフォルトサーバ以外の場合の生成値に設定するメソッド
        ''' </summary>
        Public Sub SetDefault()
            ' Resets the content to the constructor's values but leaves Index and EditFlag alone,
            ' so the slot keeps its number and editing state.
            Me.myEntry = "False"
            Me.myServerName = ""
            Me.myServerType = CAuthenticationServerInfo.ServerType_ActiveDirectory
            Me.myActiveDirectoryInfo = New CActiveDirectoryInfo
            Me.myNtlmInfo = New CNtlmInfo
            Me.myLdapServerInfo = New CLdapServerInfo
        End Sub

    End Class
End Namespace
