' Describes one authentication server entry: a priority index, an entered flag kept as text, a
' name, a type string, one nested settings object for each server kind and an edit-state flag.
' WhatIsMyServerType maps the type string onto AuthServerType, and the Is functions sort EditFlag
' into entered, edited, error, deleted and existing states. Copy carries both the content and the
' edit state, whereas Equals compares content only and never looks at EditFlag. SetDefault returns
' the content to its initial values but keeps Index and EditFlag.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine

Namespace UserAuth.Parameter
    ''' <summary>
    ''' Data Structure.
    ''' </summary>
    <XmlType("AuthenticationServerInfo")> _
    Public Class CAuthenticationServerInfo

        '■< ===== Variable ===== >
#Region " Variable "

        '・変数定義   
        Private myIndex As String = "1"

        ''' <summary>
        ''' A Boolean kept as the text True or False; IsEntryInfo converts it with CBool and CStr.
        ''' </summary>
        Private myEntry As String = "False"

        Private myServerName As String = ""

        ''' <summary>
        ''' Intended to match one of the ServerType_ constants, which WhatIsMyServerType relies on.
        ''' </summary>
        Private myServerType As String = ServerType_ActiveDirectory

        ''' <summary>
        ''' All four nested settings objects exist from construction whatever ServerType says, so
        ''' Copy and Equals always process every one of them.
        ''' </summary>
        Private myActiveDirectoryInfo As New CActiveDirectoryInfo()

        Private myNtlmInfo As New CNtlmInfo()

        Private myNdsInfo As New CNdsInfo()

        Private myLdapServerInfo As New CLdapServerInfo()

        ''' <summary>
        ''' NotRegistered is in none of the Select lists below, so IsEntry, IsEdited, IsError,
        ''' IsDeleted and IsExist all report False for a new entry.
        ''' </summary>
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered

#End Region

        '■< ===== Const Variable ===== >

        Public Const ServerType_ActiveDirectory As String = "ActiveDirectory"

        Public Const ServerType_Ntlm As String = "Ntlm"

        Public Const ServerType_Ntlmv2 As String = "Ntlmv2"

        Public Const ServerType_Nds As String = "Nds"

        Public Const ServerType_Ldap As String = "Ldap"

        Public Const ServerType_NdsOverTcpIp As String = "NdsOverTcpIp"

        '■< ===== Property ===== >

#Region " Property "

        '・プロパティ定義   
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal Value As String)
                myEntry = Value
            End Set
        End Property

        Public Property ServerName() As String
            Get
                Return myServerName
            End Get
            Set(ByVal Value As String)
                myServerName = Value
            End Set
        End Property

        Public Property ServerType() As String
            Get
                Return myServerType
            End Get
            Set(ByVal Value As String)
                myServerType = Value
            End Set
        End Property

        Public Property ActiveDirectoryInfo() As CActiveDirectoryInfo
            Get
                Return myActiveDirectoryInfo
            End Get
            Set(ByVal Value As CActiveDirectoryInfo)
                myActiveDirectoryInfo = Value
            End Set
        End Property

        Public Property NtlmInfo() As CNtlmInfo
            Get
                Return myNtlmInfo
            End Get
            Set(ByVal Value As CNtlmInfo)
                myNtlmInfo = Value
            End Set
        End Property

        Public Property NdsInfo() As CNdsInfo
            Get
                Return myNdsInfo
            End Get
            Set(ByVal Value As CNdsInfo)
                myNdsInfo = Value
            End Set
        End Property

        Public Property LdapServerInfo() As CLdapServerInfo
            Get
                Return myLdapServerInfo
            End Get
            Set(ByVal Value As CLdapServerInfo)
                myLdapServerInfo = Value
            End Set
        End Property

        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property

#End Region

        '■< ===== Function ===== >
#Region " Function "

#Region " Copy "

        ''' <summary>
        ''' EditFlag is copied with the content, so the copy reports the same edit state; each
        ''' nested object is duplicated through its own Copy and must not be Nothing.
        ''' </summary>
        Public Function Copy() As CAuthenticationServerInfo
            Dim objInstance As New CAuthenticationServerInfo()

            With objInstance
                .Index = Index
                .Entry = Entry
                .ServerName = ServerName
                .ServerType = ServerType
                .ActiveDirectoryInfo = ActiveDirectoryInfo.Copy()
                .NtlmInfo = NtlmInfo.Copy()
                .NdsInfo = NdsInfo.Copy()
                .LdapServerInfo = LdapServerInfo.Copy()
                .EditFlag = EditFlag
            End With

            Return objInstance
        End Function

#End Region

#Region " Property Detail"

        <XmlIgnore()> _
        Public Property IsEntryInfo() As Boolean
            Get
                ' CBool accepts True or False in any letter case and numeric text, where zero is
                ' False; other text, including an empty Entry, throws InvalidCastException.
                Return CBool(myEntry)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr of a Boolean produces True or False, which CBool reads back.
                myEntry = CStr(Value)
            End Set
        End Property

#End Region

#Region " Equals "

        '[Equals]指定された情報オブジェクトと等価であるかを判断する
        Public Function Equals(ByVal objInfo As CAuthenticationServerInfo) As Boolean
            ' EditFlag is not compared, so an entry marked Modified equals its Registered original
            ' when the content matches; objInfo must not be Nothing.
            With objInfo

                '優先度による判断
                If Not Index.Equals(.Index) Then Return False

                '基本項目確認
                If Not Entry.Equals(.Entry) Then Return False
                ' These string comparisons are case-sensitive ordinal matches.
                If Not ServerName.Equals(.ServerName) Then Return False
                If Not ServerType.Equals(.ServerType) Then Return False

                ' All four nested objects are compared regardless of ServerType, so differing
                ' settings for any server kind make the entries unequal.
                If Not ActiveDirectoryInfo.Equals(.ActiveDirectoryInfo) Then Return False
                If Not NtlmInfo.Equals(.NtlmInfo) Then Return False
                If Not NdsInfo.Equals(.NdsInfo) Then Return False
                If Not LdapServerInfo.Equals(.LdapServerInfo) Then Return False
                Return True
            End With
        End Function

#End Region

#Region " Check Status "

        '[IsEntry]登録済みであるかを判断する
        Public Function IsEntry() As Boolean

            ' Deleted, NotRegistered and both error states count as not entered; this list differs
            ' from IsEdited only by holding Registered instead of Deleted.
            Select Case myEditFlag
                Case EEditFlag.Modified, _
                     EEditFlag.Appended, _
                     EEditFlag.Registered

                    Return True
                Case Else
                    Return False
            End Select
        End Function

        '[IsEdited]編集されたものであるかを判断する
        Public Function IsEdited() As Boolean

            ' A plain Registered entry is not an edit, but a Deleted one is.
            Select Case myEditFlag
                Case EEditFlag.Modified, _
                     EEditFlag.Appended, _
                     EEditFlag.Deleted

                    Return True
                Case Else
                    Return False
            End Select
        End Function

        '[IsError]論理エラー（重複エラー）であるかを判断する
        Public Function IsError() As Boolean

            Select Case myEditFlag
                Case EEditFlag.OnError, _
                     EEditFlag.OnErrorDuplicate

                    Return True
                Case Else
                    Return False
            End Select
        End Function

        '[IsDeleted]削除されたものであるかを判断する
        Public Function IsDeleted() As Boolean

            Select Case myEditFlag
                Case EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        '[IsExist]存在しているとみなしてよいか判断する
        Public Function IsExist() As Boolean

            ' Or evaluates both calls, which do nothing but read EditFlag; Deleted and
            ' NotRegistered entries do not exist by this test, while entries in an error state do.
            Return IsEntry() Or IsError()
        End Function

        'IsDefaultServer PR3.1追加
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            ' Both values are compared as numbers, so 01 matches 1; CInt rounds fractional text to
            ' the nearest even integer, so 1.5 matches 2, and numeric text beyond the Integer
            ' range throws OverflowException.
            If Not IsNumeric(myIndex) Then Return False
            If Not IsNumeric(strDefaultNo) Then Return False

            If CInt(myIndex) = CInt(strDefaultNo) Then
                Return True
            Else
                Return False
            End If
        End Function

        'IsAlternateServer
        Public Function IsAlternateServer(ByVal strAlternateServerNumber As String) As Boolean
            ' Same numeric comparison as IsDefault, made against the alternate server number.
            If Not IsNumeric(myIndex) Then Return False
            If Not IsNumeric(strAlternateServerNumber) Then Return False

            If CInt(myIndex) = CInt(strAlternateServerNumber) Then
                Return True
            Else
                Return False
            End If
        End Function

#End Region

#Region " Initialize "

        '[WhatIsMyServerType]Server Typeを返す
        Public Function WhatIsMyServerType() As AuthServerType

            ' A type string that matches no case leaves the Select without a Return, so the
            ' function then yields the default zero value of AuthServerType.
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

        '[SetDefault]すべてのパラメータを初期値に戻す
        Public Sub SetDefault()

            ' Index and EditFlag are left as they are, so the entry keeps its position and edit
            ' state while its content goes back to the initial values.
            myEntry = "False"

            myServerName = ""

            myServerType = ServerType_ActiveDirectory

            ' New nested objects replace the old ones, so outside references to the previous
            ' settings no longer belong to this entry.
            myActiveDirectoryInfo = New CActiveDirectoryInfo()

            myNtlmInfo = New CNtlmInfo()

            myNdsInfo = New CNdsInfo()

            myLdapServerInfo = New CLdapServerInfo()

        End Sub

#End Region

#End Region

    End Class
End Namespace
