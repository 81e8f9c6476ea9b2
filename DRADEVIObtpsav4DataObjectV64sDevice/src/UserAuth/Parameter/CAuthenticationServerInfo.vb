' Holds one authentication server entry as XML-serializable text: an index, an entry flag, a
' server name and a server type, plus one settings object each for Active Directory, NTLM and
' LDAP. All three protocol objects exist whatever the server type says. EditFlag records the edit
' state, and the Is* query methods read their answers from it. Copy clones every field, including
' EditFlag. Equals compares every field except EditFlag, so a copy whose edit state has changed
' still compares equal. SetDefault resets the values but keeps Index and EditFlag, so the entry
' keeps its slot and its edit state.
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.Common.CEnumDefine

Namespace UserAuth.Parameter

    <System.Xml.Serialization.XmlTypeAttribute("AuthenticationServerInfo")> _
    Public Class CAuthenticationServerInfo

        ''' <summary>
        ''' ServerType must hold one of these exact strings for WhatIsMyServerType to map it to an
        ''' AuthServerType member.
        ''' </summary>
        Public Const ServerType_ActiveDirectory As String = "ActiveDirectory"
        Public Const ServerType_Ntlm As String = "Ntlm"
        Public Const ServerType_Ntlmv2 As String = "Ntlmv2"
        Public Const ServerType_Ldap As String = "Ldap"

        Public Sub New()

        End Sub


        ''' <summary>
        ''' Index is stored as text. IsDefault and IsAlternateServer compare it as a number, so "01"
        ''' matches "1".
        ''' </summary>
        Private myIndex As String = "1"

        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property


        ''' <summary>
        ''' Holds a Boolean as text, starting as "False". IsEntryInfo reads it with CBool, so it
        ''' must contain text that CBool accepts, such as "True", "False" or a number.
        ''' </summary>
        Private myEntry As String = "False"
        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal value As String)
                myEntry = value
            End Set
        End Property

        Private myServerName As String = ""
        Public Property ServerName() As String
            Get
                Return myServerName
            End Get
            Set(ByVal value As String)
                myServerName = value
            End Set
        End Property

        Private myServerType As String = ServerType_ActiveDirectory
        Public Property ServerType() As String
            Get
                Return myServerType
            End Get
            Set(ByVal value As String)
                myServerType = value
            End Set
        End Property

        ''' <summary>
        ''' Each protocol object is created up front so Copy, Equals and SetDefault can call into it
        ''' directly. Setting one of these properties to Nothing makes those calls throw.
        ''' </summary>
        Private myActiveDirectoryInfo As New CActiveDirectoryInfo()
        Public Property ActiveDirectoryInfo() As CActiveDirectoryInfo
            Get
                Return myActiveDirectoryInfo
            End Get
            Set(ByVal value As CActiveDirectoryInfo)
                myActiveDirectoryInfo = value
            End Set
        End Property

        Private myNtlmInfo As New CNtlmInfo()
        Public Property NtlmInfo() As CNtlmInfo
            Get
                Return myNtlmInfo
            End Get
            Set(ByVal value As CNtlmInfo)
                myNtlmInfo = value
            End Set
        End Property

        Private myLdapServerInfo As New CLdapServerInfo()
        Public Property LdapServerInfo() As CLdapServerInfo
            Get
                Return myLdapServerInfo
            End Get
            Set(ByVal value As CLdapServerInfo)
                myLdapServerInfo = value
            End Set
        End Property



        ''' <summary>
        ''' Starts as NotRegistered, so IsEntry, IsEdited, IsError and IsDeleted all return False
        ''' for a new object.
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' Each protocol object is cloned through its own Copy, so the copy and the original share
        ''' none of them.
        ''' </summary>
        Public Function Copy() As CAuthenticationServerInfo
            Dim objNew As New CAuthenticationServerInfo
            With objNew
                .Index = Me.Index
                .Entry = Me.Entry
                .ServerName = Me.ServerName
                .ServerType = Me.ServerType
                .ActiveDirectoryInfo = Me.ActiveDirectoryInfo.Copy()
                .NtlmInfo = Me.NtlmInfo.Copy()
                .LdapServerInfo = Me.LdapServerInfo.Copy()
                .EditFlag = Me.EditFlag
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' This overload takes the class type and leaves Object.Equals as it is. A Nothing argument
        ''' throws when its first field is read. The comparison stops at the first field that
        ''' differs.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAuthenticationServerInfo) As Boolean
            With objInfo
                If Not Me.Index.Equals(.Index) Then Return False
                If Not Me.Entry.Equals(.Entry) Then Return False
                If Not Me.ServerName.Equals(.ServerName) Then Return False
                If Not Me.ServerType.Equals(.ServerType) Then Return False
                If Not Me.ActiveDirectoryInfo.Equals(.ActiveDirectoryInfo) Then Return False
                If Not Me.NtlmInfo.Equals(.NtlmInfo) Then Return False
                If Not Me.LdapServerInfo.Equals(.LdapServerInfo) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' 問合せのIsEntryInfoを設定します.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsEntryInfo() As Boolean
            Get
                Return CBool(Me.myEntry)
            End Get
            Set(ByVal value As Boolean)
                ' CStr(True) gives "True", which matches the "False" spelling used by the default
                ' and by SetDefault.
                Me.myEntry = CStr(value)
            End Set
        End Property

        ''' <summary>
        ''' Registered entries and pending modifications or additions count as entries. Deleted and
        ''' error states do not.
        ''' </summary>
        Public Function IsEntry() As Boolean
            Select Case Me.myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' PSAサーバ設定として変更されているかの問合せを行います.
        ''' </summary>
        Public Function IsEdited() As Boolean
            Select Case Me.myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' PSAサーバ設定としてエラーかの問合せを行います.
        ''' </summary>
        Public Function IsError() As Boolean
            Select Case Me.myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        Public Function IsDeleted() As Boolean
            Select Case Me.myEditFlag
                Case EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' PSAサーバ設定として存在するかの問合せを行います.
        ''' </summary>
        Public Function IsExist() As Boolean
            ' Or evaluates both calls, so both always run. The result is True for an entry state
            ' or an error state.
            Return IsEntry() Or IsError()
        End Function

        ''' <summary>
        ''' デフォルトの問合せを行います.
        ''' </summary>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            'Indexを数字に変換
            If Not IsNumeric(Me.myIndex) Then Return False
            ' Both values are checked with IsNumeric before CInt, so non-numeric text returns
            ' False instead of throwing. CInt rounds, so Index "2" and strDefaultNo "1.5" both
            ' become 2 and the method returns True.
            If Not IsNumeric(strDefaultNo) Then Return False
            If CInt(Me.myIndex) = CInt(strDefaultNo) Then Return True
            Return False
        End Function

        Public Function IsAlternateServer(ByVal strAlternateServerNumber As String) As Boolean
            'Indexを数字に変換
            If Not IsNumeric(Me.myIndex) Then Return False
            ' Uses the same numeric comparison as IsDefault. Index "3" and "03" match.
            If Not IsNumeric(strAlternateServerNumber) Then Return False
            If CInt(Me.myIndex) = CInt(strAlternateServerNumber) Then Return True
            Return False
        End Function

        ''' <summary>
        ''' When no Case matches, the function ends without a Return. It then gives the default zero
        ''' value of AuthServerType.
        ''' </summary>
        Public Function WhatIsMyServerType() As AuthServerType
            Select Case Me.myServerType
                Case ServerType_ActiveDirectory : Return AuthServerType.ActiveDirectory
                Case ServerType_Ntlm : Return AuthServerType.Ntlm
                Case ServerType_Ntlmv2 : Return AuthServerType.Ntlmv2
                Case ServerType_Ldap : Return AuthServerType.Ldap
            End Select
        End Function


        ''' <summary>
        ''' オブジェクトのデフォルト化処理
        ''' </summary>
        Public Sub SetDefault()
            ' Each protocol object is replaced with a fresh instance rather than reset in place,
            ' so any outside references to the old objects no longer affect this entry.
            Me.myEntry = "False"
            Me.myServerName = ""
            Me.myServerType = ServerType_ActiveDirectory
            Me.myActiveDirectoryInfo = New CActiveDirectoryInfo()
            Me.myNtlmInfo = New CNtlmInfo()
            Me.myLdapServerInfo = New CLdapServerInfo()
        End Sub

    End Class

End Namespace
