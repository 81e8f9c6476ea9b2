' Describes one authentication server entry. It holds an index, an entry flag, a name, a server
' type string that is one of six constants, one nested settings object each for Active Directory,
' NTLM, NDS and LDAP, and an edit flag. All four nested objects exist at once, and
' WhatIsMyServerType maps the type string to an AuthServerType value. IsEntry, IsEdited, IsError,
' IsDeleted and IsExist classify the entry from EditFlag alone, while IsDefault and
' IsAlternateServer compare Index numerically with a given number. Copy carries the edit flag over
' but Equals ignores it, so entries in different edit states can compare equal.
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine

Namespace UserAuth.Parameter
    ''' <summary>
    ''' Serialized under the XML type name AuthenticationServerInfo. EditFlag is a public read/write
    ''' property and is written too, while IsEntryInfo is excluded.
    ''' </summary>
    <Xml.Serialization.XmlType("AuthenticationServerInfo")> _
    Public Class CAuthenticationServerInfo
        'Index
        Private myIndex As String
        'Entry
        Private myEntry As String
        'Server Name
        Private myServerName As String
        'Server Type
        Private myServerType As String
        'Active Directory
        Private myActiveDirectoryInfo As CActiveDirectoryInfo
        'NTLM
        Private myNtlmInfo As CNtlmInfo
        'Nds
        Private myNdsInfo As CNdsInfo
        'Ldap server
        Private myLdapServerInfo As CLdapServerInfo
        '編集フラグ
        Private myEditFlag As EEditFlag

#Region " ServerType "
        ''' <summary>ServerType:Active Directory</summary>
        Public Const ServerType_ActiveDirectory As String = "ActiveDirectory"
        ''' <summary>ServerType:Ntlm</summary>
        Public Const ServerType_Ntlm As String = "Ntlm"
        ''' <summary>ServerType:Ntlmv2</summary>
        Public Const ServerType_Ntlmv2 As String = "Ntlmv2"
        ''' <summary>ServerType:Nds</summary>
        Public Const ServerType_Nds As String = "Nds"
        ''' <summary>ServerType:Ldap</summary>
        Public Const ServerType_Ldap As String = "Ldap"
        ''' <summary>ServerType:NdsOverTcpIp</summary>
        Public Const ServerType_NdsOverTcpIp As String = "NdsOverTcpIp"
#End Region 'ServerType

#Region " プロパティ "
        ''' <summary>
        ''' Index
        ''' </summary>
        ''' <value>Index</value>
        ''' <returns>Index</returns>
        Public Property Index() As String
            Get
                Return (myIndex)
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property
        ''' <summary>
        ''' Entry
        ''' </summary>
        ''' <value>Entry</value>
        ''' <returns>Entry</returns>
        Public Property Entry() As String
            Get
                Return (myEntry)
            End Get
            Set(ByVal value As String)
                myEntry = value
            End Set
        End Property
        ''' <summary>
        ''' Server Name
        ''' </summary>
        ''' <value>Server Name</value>
        ''' <returns>Server Name</returns>
        Public Property ServerName() As String
            Get
                Return (myServerName)
            End Get
            Set(ByVal value As String)
                myServerName = value
            End Set
        End Property
        ''' <summary>
        ''' Server Type
        ''' </summary>
        ''' <value>ServerType</value>
        ''' <returns>ServerType</returns>
        Public Property ServerType() As String
            Get
                ' Stored as free text; WhatIsMyServerType recognises only the six ServerType
                ' constants.
                Return (myServerType)
            End Get
            Set(ByVal value As String)
                myServerType = value
            End Set
        End Property
        ''' <summary>
        ''' Active Directory
        ''' </summary>
        ''' <value>Active Directory</value>
        ''' <returns>Active Directory</returns>
        Public Property ActiveDirectoryInfo() As CActiveDirectoryInfo
            Get
                Return (myActiveDirectoryInfo)
            End Get
            Set(ByVal value As CActiveDirectoryInfo)
                myActiveDirectoryInfo = value
            End Set
        End Property
        ''' <summary>
        ''' Ntlm
        ''' </summary>
        ''' <value>Ntlm</value>
        ''' <returns>Ntlm</returns>
        Public Property NtlmInfo() As CNtlmInfo
            Get
                Return (myNtlmInfo)
            End Get
            Set(ByVal value As CNtlmInfo)
                myNtlmInfo = value
            End Set
        End Property
        ''' <summary>
        ''' NDS
        ''' </summary>
        ''' <value>NDS</value>
        ''' <returns>NDS</returns>
        Public Property NdsInfo() As CNdsInfo
            Get
                Return (myNdsInfo)
            End Get
            Set(ByVal value As CNdsInfo)
                myNdsInfo = value
            End Set
        End Property
        ''' <summary>
        ''' LDAP
        ''' </summary>
        ''' <value>LDAP</value>
        ''' <returns>LDAP</returns>
        Public Property LdapServerInfo() As CLdapServerInfo
            Get
                Return (myLdapServerInfo)
            End Get
            Set(ByVal value As CLdapServerInfo)
                myLdapServerInfo = value
            End Set
        End Property
        ''' <summary>EditFlag</summary>
        ''' <value>EditFlag</value>
        ''' <returns></returns>
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As EEditFlag)
                myEditFlag = value
            End Set
        End Property

#End Region 'プロパティ

#Region " Constructor "
        ''' <summary>コンストラクタ</summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' A fresh entry sits at Index "1", has Entry "False", the Active Directory type and
            ' fresh nested objects, and is marked NotRegistered. Every classification method below
            ' reads NotRegistered as neither entry, edit, error nor deletion, so IsExist is False.
            myIndex = "1"
            myEntry = "False"
            myServerName = ""
            myServerType = ServerType_ActiveDirectory
            myActiveDirectoryInfo = New CActiveDirectoryInfo
            myNtlmInfo = New CNtlmInfo
            myNdsInfo = New CNdsInfo
            myLdapServerInfo = New CLdapServerInfo
            myEditFlag = EEditFlag.NotRegistered
        End Sub
#End Region 'Constructor

#Region " Copy "
        ''' <summary>
        ''' データをコピーする
        ''' </summary>
        ''' <returns>成功可否</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CAuthenticationServerInfo
            ' Builds on a constructed instance and overwrites every field, including EditFlag,
            ' which Equals does not compare.
            Dim objInfo As New CAuthenticationServerInfo
            With objInfo
                .Index = myIndex
                .Entry = myEntry
                .ServerName = myServerName
                .ServerType = myServerType
                ' Each nested settings object is duplicated through its own Copy, and a Nothing in
                ' any of them makes Copy throw NullReferenceException.
                .ActiveDirectoryInfo = myActiveDirectoryInfo.Copy
                .NtlmInfo = myNtlmInfo.Copy
                .NdsInfo = myNdsInfo.Copy
                .LdapServerInfo = myLdapServerInfo.Copy
                ' EditFlag is an enum, a value type, so plain assignment copies it.
                .EditFlag = myEditFlag
            End With
            Return objInfo
        End Function
#End Region 'Copy

#Region " Equals "
        ''' <summary>
        ''' オブジェクトの内容が等しいか
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True:等しい False:等しくない</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CAuthenticationServerInfo) As Boolean
            ' Compares field by field with ordinal string matching. objInfo must not be Nothing,
            ' or the first access throws NullReferenceException.
            With objInfo
                ' Index is compared as text here, so "1" and "01" differ, whereas IsDefault treats
                ' them as the same number.
                If Not myIndex.Equals(.Index) Then Return False
                If Not myEntry.Equals(.Entry) Then Return False
                If Not myServerName.Equals(.ServerName) Then Return False
                If Not myServerType.Equals(.ServerType) Then Return False
                If Not myActiveDirectoryInfo.Equals(.ActiveDirectoryInfo) Then Return False
                If Not myNtlmInfo.Equals(.NtlmInfo) Then Return False
                If Not myNdsInfo.Equals(.NdsInfo) Then Return False
                ' EditFlag is left out, so a Deleted entry and a Registered one with identical
                ' data compare equal.
                If Not myLdapServerInfo.Equals(.LdapServerInfo) Then Return False
            End With
            Return True
        End Function
#End Region 'Equals

#Region " IsEntryInfo "
        ''' <summary>
        ''' EntryInfo
        ''' </summary>
        ''' <value>EntryInfo</value>
        ''' <returns>EntryInfo</returns>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEntryInfo() As Boolean
            Get
                ' CBool parses the stored text. "True" and "False" round-trip, numeric text such
                ' as "0" gives False, and any other text throws InvalidCastException.
                Return CBool(myEntry)
            End Get
            Set(ByVal value As Boolean)
                ' CStr of a Boolean yields "True" or "False", the same form as the constructor's
                ' default text.
                myEntry = CStr(value)
            End Set
        End Property
#End Region 'IsEntryInfo

#Region " IsEntry "
        ''' <summary>
        ''' Entry判定
        ''' </summary>
        ''' <returns>True:対象 False:対象外</returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean
            ' Modified, Appended and Registered count as entries and Deleted is explicitly False.
            ' Every other flag, such as NotRegistered or an error state, falls through to the
            ' False below.
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Registered
                    Return True
                Case EEditFlag.Deleted
                    Return False
            End Select
            Return False
        End Function
#End Region 'IsEntry

#Region " IsEdited "
        ''' <summary>
        ''' 編集済みであることを判定する
        ''' </summary>
        ''' <returns>True:対象 False:対象外</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Modified, Appended and Deleted count as edited; Registered, NotRegistered and the
            ' two error flags do not.
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
            End Select
            Return False
        End Function
#End Region 'IsEdited

#Region " IsError "
        ''' <summary>
        ''' Errorであることを判定する
        ''' </summary>
        ''' <returns>True:対象 False:対象外</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Only the two error flags count, so an entry in error is neither IsEntry nor
            ' IsEdited.
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
            End Select
            Return False
        End Function
#End Region 'IsError

#Region " IsDeleted "
        ''' <summary>
        ''' 削除されたことを判定する
        ''' </summary>
        ''' <returns>True:削除 False:対象外</returns>
        ''' <remarks></remarks>
        Public Function IsDeleted() As Boolean
            ' Deleted is the only flag that gives True, so a deleted entry is edited but does not
            ' exist by IsExist.
            Select Case myEditFlag
                Case EEditFlag.Deleted
                    Return True
            End Select
            Return False
        End Function
#End Region 'IsDeleted

#Region " IsExist　"
        ''' <summary>
        ''' 存在することを判定する
        ''' </summary>
        ''' <returns>True:存在する False:存在しない</returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' An entry exists when it is an entry or is in error. VB Or evaluates both calls,
            ' which changes nothing here because both only read EditFlag. For example, Appended
            ' gives True, OnErrorDuplicate gives True and Deleted gives False.
            If IsEntry() = True Or IsError() = True Then
                Return True
            End If
            Return False
        End Function
#End Region 'IsExist

#Region " IsDefault "
        ''' <summary>
        ''' デフォルトか判定する
        ''' </summary>
        ''' <param name="strDefaultNo"></param>
        ''' <returns>True:デフォルト False:デフォルトではない</returns>
        ''' <remarks></remarks>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            ' Both sides must be numeric text before conversion, so "" or "abc" returns False
            ' instead of throwing. Comparing as integers makes "01" match "1", and CInt rounds
            ' fractions, so "1.5" matches "2". Numeric text beyond the Integer range still throws
            ' OverflowException.
            If IsNumeric(myIndex) = False Then Return False
            If IsNumeric(strDefaultNo) = False Then Return False
            If CInt(myIndex) = CInt(strDefaultNo) Then
                Return True
            End If
            Return False
        End Function
#End Region 'IsDefault

#Region " IsAlternateServer "
        ''' <summary>
        ''' 指定のAlternateServer情報か判定する
        ''' </summary>
        ''' <param name="strAlternateServerNumber">Alternate Server Number</param>
        ''' <returns>True:判定一致 False:判定不一致</returns>
        ''' <remarks></remarks>
        Public Function IsAlternateServer(ByVal strAlternateServerNumber As String) As Boolean
            ' Uses the same numeric match as IsDefault, here against an alternate server number;
            ' the two methods differ only in what the caller passes.
            If IsNumeric(myIndex) = False Then Return False
            If IsNumeric(strAlternateServerNumber) = False Then Return False
            If CInt(myIndex) = CInt(strAlternateServerNumber) Then
                Return True
            End If
            Return False
        End Function
#End Region 'IsAlternateServer

#Region " WhatIsMyServerType "
        ''' <summary>
        ''' ServerTypeを返す
        ''' </summary>
        ''' <returns>ServerType</returns>
        ''' <remarks></remarks>
        Public Function WhatIsMyServerType() As AuthServerType
            ' Matches the stored text against the six constants. Text that matches none leaves the
            ' Select without a Return, so the function yields the enum's default, the value 0.
            Select Case myServerType
                Case ServerType_ActiveDirectory
                    Return AuthServerType.ActiveDirectory
                Case ServerType_Ntlm
                    Return AuthServerType.Ntlm
                Case ServerType_Ntlmv2
                    Return AuthServerType.Ntlmv2
                Case ServerType_Nds
                    Return AuthServerType.Nds
                Case ServerType_Ldap
                    Return AuthServerType.Ldap
                Case ServerType_NdsOverTcpIp
                    Return AuthServerType.NdsOverTcpIp
            End Select
        End Function
#End Region 'WhatIsMyServerType

#Region " SetDefault "
        ''' <summary>
        ''' インスタンス生成時の初期情報を設定する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Resets the contents to the constructor's defaults but leaves Index and EditFlag
            ' untouched, so the entry keeps its position number and edit state while its data is
            ' cleared.
            myEntry = "False"
            myServerName = ""
            myServerType = ServerType_ActiveDirectory
            myActiveDirectoryInfo = New CActiveDirectoryInfo
            myNtlmInfo = New CNtlmInfo
            myNdsInfo = New CNdsInfo
            myLdapServerInfo = New CLdapServerInfo
        End Sub
#End Region
    End Class
End Namespace
