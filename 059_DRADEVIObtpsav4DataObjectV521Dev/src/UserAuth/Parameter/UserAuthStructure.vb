' Holds a device's user-authentication settings in a form XmlSerializer can write: one record per
' authentication server, a typed list of those records, and the authentication-mode settings. Most
' values are stored as text, such as "On"/"Off", "True"/"False" or "Enable"/"Disable". Boolean
' properties marked XmlIgnore translate that text for calling code and stay out of the XML. Each
' class has a Copy that builds a new instance through its public setters and hands nested objects
' to their own Copy. Each class also has a typed Equals overload that compares values in a fixed
' order and stops at the first mismatch. A server record's EditFlag drives its state queries, and
' the list answers the same queries by asking each element in turn.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common.CEnumDefine

Namespace UserAuth.Parameter

    ''' <summary>
    ''' The XmlType name fixes the type name XmlSerializer uses for this class, independently of the
    ''' class name, so the class can be renamed without changing the XML.
    ''' </summary>
    <XmlType("AuthenticationServerInfo")> _
    Public Class CAuthenticationServerInfo

        ''' <summary>
        ''' Index is text. IsDefault parses it as a number, but Equals compares it as text, so "01"
        ''' and "1" are the same default slot yet not equal records.
        ''' </summary>
        Private myIndex As String = "1"
        ''' <summary>
        ''' Entry holds Boolean text that IsEntryInfo reads and writes as a Boolean. It is kept
        ''' apart from EditFlag, and IsEntry looks only at EditFlag, not at this field.
        ''' </summary>
        Private myEntry As String = "False"
        Private myServerName As String = ""
        ''' <summary>
        ''' Starts as the Active Directory type, and SetDefault restores the same value.
        ''' WhatIsMyServerType maps this text onto the AuthServerType enum.
        ''' </summary>
        Private myServerType As String = ServerType_ActiveDirectory
        ''' <summary>
        ''' All four server-type settings objects exist at once, whatever ServerType says. Copy,
        ''' Equals and SetDefault treat all four alike.
        ''' </summary>
        Private myActiveDirectoryInfo As New CActiveDirectoryInfo
        Private myNtlmInfo As New CNtlmInfo
        Private myNdsInfo As New CNdsInfo
        Private myLdapServerInfo As New CLdapServerInfo
        ''' <summary>
        ''' New records start as NotRegistered. IsEntry, IsEdited, IsError, IsDeleted and IsExist
        ''' all answer False for that flag.
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag = CEnumDefine.EEditFlag.NotRegistered

        'サーバータイプ
        Public Const ServerType_ActiveDirectory As String = "ActiveDirectory"
        ''' <summary>
        ''' These strings are the only texts WhatIsMyServerType recognises. Any other ServerType
        ''' value matches none of its cases.
        ''' </summary>
        Public Const ServerType_Ntlm As String = "Ntlm"
        Public Const ServerType_Ntlmv2 As String = "Ntlmv2"
        Public Const ServerType_Nds As String = "Nds"
        Public Const ServerType_Ldap As String = "Ldap"
        Public Const ServerType_NdsOverTcpIp As String = "NdsOverTcpIp"

        Public Property Index() As String
            Get
                Return Me.myIndex
            End Get
            Set(ByVal value As String)
                Me.myIndex = value
            End Set
        End Property

        Public Property Entry() As String
            Get
                Return Me.myEntry
            End Get
            Set(ByVal value As String)
                Me.myEntry = value
            End Set
        End Property

        Public Property ServerName() As String
            Get
                Return Me.myServerName
            End Get
            Set(ByVal value As String)
                Me.myServerName = value
            End Set
        End Property

        Public Property ServerType() As String
            Get
                Return Me.myServerType
            End Get
            Set(ByVal value As String)
                Me.myServerType = value
            End Set
        End Property

        Public Property ActiveDirectoryInfo() As CActiveDirectoryInfo
            Get
                Return Me.myActiveDirectoryInfo
            End Get
            Set(ByVal value As CActiveDirectoryInfo)
                Me.myActiveDirectoryInfo = value
            End Set
        End Property

        Public Property NtlmInfo() As CNtlmInfo
            Get
                Return Me.myNtlmInfo
            End Get
            Set(ByVal value As CNtlmInfo)
                Me.myNtlmInfo = value
            End Set
        End Property

        Public Property NdsInfo() As CNdsInfo
            Get
                Return Me.myNdsInfo
            End Get
            Set(ByVal value As CNdsInfo)
                Me.myNdsInfo = value
            End Set
        End Property

        Public Property LdapServerInfo() As CLdapServerInfo
            Get
                Return Me.myLdapServerInfo
            End Get
            Set(ByVal value As CLdapServerInfo)
                Me.myLdapServerInfo = value
            End Set
        End Property

        ''' <summary>
        ''' Unlike the Boolean views below, EditFlag has no XmlIgnore, so the edit state is
        ''' serialized together with the record.
        ''' </summary>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return Me.myEditFlag
            End Get
            Set(ByVal value As CEnumDefine.EEditFlag)
                Me.myEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' Copy(Clone)
        ''' </summary>
        ''' <returns>Copy(Clone)</returns>
        Public Function Copy() As CAuthenticationServerInfo

            ' The copy is filled through the public setters. Strings can be assigned directly
            ' because they are immutable. The four nested objects come from their own Copy
            ' methods, so how deep the copy goes for them depends on those methods.
            Dim objInfo As New CAuthenticationServerInfo

            With objInfo
                .Index = Index
                .Entry = Entry
                .ServerName = ServerName
                .ServerType = ServerType
                .ActiveDirectoryInfo = ActiveDirectoryInfo.Copy()
                .NtlmInfo = NtlmInfo.Copy()
                .NdsInfo = NdsInfo.Copy()
                .LdapServerInfo = LdapServerInfo.Copy()
                ' EditFlag is copied too, so the copy reports the same IsEntry, IsEdited, IsError
                ' and IsDeleted results as the source.
                .EditFlag = EditFlag
            End With

            Return objInfo

        End Function
        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo">Compare Object</param>
        ''' <returns>Equals:True NotEquals:False </returns>
        Public Overloads Function Equals(ByVal objInfo As CAuthenticationServerInfo) As Boolean

            ' Text fields are compared with String.Equals, which is ordinal and case-sensitive, so
            ' "True" and "true" in Entry differ. Nested objects are compared by whatever Equals
            ' their classes supply.
            With objInfo
                If myIndex.Equals(.Index) = False Then Return False
                If myEntry.Equals(.Entry) = False Then Return False
                If myServerName.Equals(.ServerName) = False Then Return False
                If myServerType.Equals(.ServerType) = False Then Return False
                If myActiveDirectoryInfo.Equals(.ActiveDirectoryInfo) = False Then Return False
                If myNtlmInfo.Equals(.NtlmInfo) = False Then Return False
                If myNdsInfo.Equals(.NdsInfo) = False Then Return False
                If myLdapServerInfo.Equals(.LdapServerInfo) = False Then Return False
            End With

            ' EditFlag is not among the compared values, so two records that differ only in edit
            ' state count as equal.
            Return True

        End Function

        ''' <summary>
        ''' Entry(True,On)かどうか
        ''' </summary>
        ''' <returns>True:Entry False:NotEntry</returns>
        <XmlIgnore()> _
        Public Property IsEntryInfo() As Boolean
            Get
                ' Converts the stored text with VB's String-to-Boolean conversion, which accepts
                ' "True" or "False" in any letter case and numeric text. Other text makes the
                ' conversion throw.
                Return myEntry
            End Get
            Set(ByVal value As Boolean)
                ' Stores the Boolean as "True" or "False", so the Entry text property and the XML
                ' stay readable.
                myEntry = value
            End Set
        End Property
        ''' <summary>
        ''' Entry(True,On)かどうかを判断する
        ''' </summary>
        ''' <returns>True:Entry False:NotEntry</returns>
        Public Function IsEntry() As Boolean
            ' Decides from EditFlag alone. A record counts as entered when it is Registered,
            ' Appended or Modified. Deleted, NotRegistered, the error flags and any other flag
            ' give False.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Registered
                    Return True
                Case CEnumDefine.EEditFlag.Deleted
                    Return False
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 情報が新規登録、または編集されているかを返す。
        ''' </summary>
        ''' <returns>True:新規登録、または編集された状態 False:登録 または 削除された状態</returns>
        Public Function IsEdited() As Boolean
            ' Deleted counts as edited here, although IsEntry treats it as absent, so a pending
            ' deletion still shows up as a change. Registered and NotRegistered count as unedited.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 情報がエラーかどうかを返す
        ''' </summary>
        ''' <returns>True:エラー状態 False:エラー 以外の状態</returns>
        Public Function IsError() As Boolean
            ' Both error flags count. IsExist relies on this, so a record in error is still
            ' treated as existing.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Delete状態を返す
        ''' </summary>
        ''' <returns>True:Delete状態 False:Delete状態以外</returns>
        Public Function IsDeleted() As Boolean
            ' A record with this flag is edited according to IsEdited but not entered according to
            ' IsEntry.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function


        ''' <summary>
        ''' 存在する情報かどうかを返す
        ''' </summary>
        ''' <returns>True:存在 False:存在しない</returns>
        Public Function IsExist() As Boolean
            ' Or evaluates both calls, which does no harm because neither changes state. The
            ' result is True for Registered, Appended, Modified, OnError and OnErrorDuplicate, and
            ' False for Deleted, NotRegistered and any other flag.
            Return IsEntry() Or IsError()
        End Function

        ''' <summary>
        ''' デフォルト値かどうかを返す
        ''' </summary>
        ''' <param name="strDefaultNo">[IN]比較対象のデフォルト値</param>
        ''' <returns>True:一致した False:不一致</returns>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            ' Both values must pass IsNumeric before CInt converts them, so empty or non-numeric
            ' text returns False instead of raising a conversion error.
            If IsNumeric(myIndex) = False Then
                Return False
            End If
            If IsNumeric(strDefaultNo) = False Then
                Return False
            End If
            ' The comparison is numeric, not textual. For example, an index of "01" and a default
            ' of "1" both become 1, and the method returns True.
            If CInt(myIndex) = CInt(strDefaultNo) Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Maps the ServerType text onto the enum by exact match against the constants above. For
        ''' example, "Ntlmv2" yields AuthServerType.Ntlmv2, not Ntlm.
        ''' </summary>
        Public Function WhatIsMyServerType() As CEnumDefine.AuthServerType
            Select Case myServerType
                Case ServerType_ActiveDirectory
                    Return CEnumDefine.AuthServerType.ActiveDirectory
                Case ServerType_Ntlm
                    Return CEnumDefine.AuthServerType.Ntlm
                Case ServerType_Ntlmv2
                    Return CEnumDefine.AuthServerType.Ntlmv2
                Case ServerType_Nds
                    Return CEnumDefine.AuthServerType.Nds
                Case ServerType_Ldap
                    Return CEnumDefine.AuthServerType.Ldap
                Case ServerType_NdsOverTcpIp
                    Return CEnumDefine.AuthServerType.NdsOverTcpIp
            End Select
        End Function

        ''' <summary>
        ''' デフォルト設定にする
        ''' </summary>
        Public Sub SetDefault()
            ' Index and EditFlag are left untouched, so a reset record keeps its slot and its edit
            ' state. The nested objects are replaced by new instances, so references a caller took
            ' earlier from the getters no longer belong to this record.
            myEntry = "False"
            myServerName = ""
            myServerType = ServerType_ActiveDirectory
            myActiveDirectoryInfo = New CActiveDirectoryInfo
            myNtlmInfo = New CNtlmInfo
            myNdsInfo = New CNdsInfo
            myLdapServerInfo = New CLdapServerInfo
        End Sub
    End Class

    ''' <summary>
    ''' Typed wrapper over CollectionBase whose members cast to and from CAuthenticationServerInfo.
    ''' The XmlType name fixes the XML type name independently of the class name.
    ''' </summary>
    <XmlType("AuthenticationServerInfoList")> _
    Public Class CAuthenticationServerInfoList
        Inherits CollectionBase

#Region " Default Interface "

        Default Public Property Item(ByVal index As Integer) As CAuthenticationServerInfo
            Get
                ' The index must lie between 0 and Count - 1. Outside that range the underlying
                ' list throws ArgumentOutOfRangeException.
                Return CType(List(index), CAuthenticationServerInfo)
            End Get
            Set(ByVal value As CAuthenticationServerInfo)
                List(index) = value
            End Set
        End Property

        Public Function Add(ByVal value As CAuthenticationServerInfo) As Integer
            ' Returns the position where the record was appended, which equals the Count before
            ' the call.
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CAuthenticationServerInfo) As Integer
            ' IndexOf, Remove and Contains go through the non-generic list, which matches with
            ' Equals(Object). The element's typed Equals overload does not override that method,
            ' so these calls find only the very same instance, not an equal copy.
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CAuthenticationServerInfo)
            ' The index may equal Count, which appends. Elements at and after the index move up by
            ' one.
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CAuthenticationServerInfo)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CAuthenticationServerInfo) As Boolean
            Return (List.Contains(value))
        End Function

#End Region

#Region " Original Interface "

        ''' <summary>
        ''' Copy(Clone)
        ''' </summary>
        ''' <returns>Copy(Clone)</returns>
        Public Function Copy() As CAuthenticationServerInfoList

            '変数宣言
            Dim objInfo As New CAuthenticationServerInfoList
            Dim i As Integer

            For i = 0 To Count - 1
                ' Each element is replaced by its own Copy, so the new list holds new records in
                ' the same order. An empty list yields an empty list.
                objInfo.Add(Item(i).Copy)
            Next

            Return objInfo

        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo">Compare Object</param>
        ''' <returns>Equals:True NotEquals:False </returns>
        Public Overloads Function Equals(ByVal objInfo As CAuthenticationServerInfoList) As Boolean

            Dim i As Integer

            ' A Nothing argument returns False instead of raising an error.
            If objInfo Is Nothing Then
                Return False
            End If

            '要素数比較
            If objInfo.Count <> Me.Count Then
                ' Different counts end the comparison before any element is examined.
                Return False
            End If

            '要素内容比較
            For i = 0 To Count - 1
                ' Elements are paired by position, so the same records in another order compare
                ' unequal. Each pair uses the element's typed Equals, which ignores EditFlag.
                If objInfo.Item(i).Equals(Item(i)) = False Then
                    Return False
                End If
            Next

            Return True

        End Function

        ''' <summary>
        ''' 情報がエラーかどうかを返す
        ''' </summary>
        ''' <returns>True:エラー状態 False:エラー 以外の状態</returns>
        Public Function IsError() As Boolean
            ' Returns True at the first element in OnError or OnErrorDuplicate. An empty list
            ' returns False.
            For index As Integer = 0 To Count - 1
                If Item(index).IsError() = True Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' 情報が編集されているかを返す
        ''' </summary>
        ''' <returns>True:編集された状態 False:編集されていない状態</returns>
        Public Function IsEdited() As Boolean

            ' Returns True as soon as any element is Appended, Modified or Deleted. An empty list
            ' returns False.
            For index As Integer = 0 To Count - 1
                If Item(index).IsEdited() = True Then
                    Return True
                End If
            Next

            Return False
        End Function
#End Region

    End Class

    ''' <summary>
    ''' The XmlType name fixes the XML type name for the authentication-mode settings independently
    ''' of the class name.
    ''' </summary>
    <XmlType("AuthMode")> _
    Public Class CAuthMode
        ''' <summary>
        ''' AuthType starts empty. That matches none of the AuthType constants, so IsAuthTypeServer
        ''' returns False until a value is set.
        ''' </summary>
        Private myAuthType As String = ""
        ''' <summary>
        ''' The On/Off fields start as "Off", and most of them are read through an Is* Boolean view
        ''' further down.
        ''' </summary>
        Private myMiddleServerUse As String = COMMON_OFF
        Private myAuthCardIDAddition As String = COMMON_OFF
        Private myCountRemoteManagement As String = COMMON_OFF
        ''' <summary>
        ''' ListOn, PublicUser and BoxAdmin hold Boolean text rather than On/Off. They are read
        ''' through IsListOn, IsPublicUser and IsBoxAdmin.
        ''' </summary>
        Private myListOn As String = "False"
        ''' <summary>
        ''' Numeric settings are kept as text. AssignedAuthUser starts at "0", and
        ''' ExtServerAllocation starts at "300".
        ''' </summary>
        Private myAssignedAuthUser As String = "0"
        Private myPublicUser As String = "False"
        Private myBoxAdmin As String = "False"
        Private myAuthenticationCash As String = COMMON_OFF
        Private myOverWriteUserInfo As String = COMMON_OFF
        Private myDefaultAuthType As String = "Device"
        Private myServerSetting As New CServerSetting
        ''' <summary>
        ''' PublicUserDefaultLogin and AuthCasheFunction use Enable/Disable text, not On/Off. Only
        ''' PublicUserDefaultLogin has a Boolean view.
        ''' </summary>
        Private myPublicUserDefaultLogin As String = PUDefaultLogin_Disable
        Private myEnableHomeAddress As String = COMMON_OFF
        ''' <summary>
        ''' SendAddressLimit starts as empty text. IsSendAddressLimit reads that as False and does
        ''' not rewrite it to Off.
        ''' </summary>
        Private mySendAddressLimit As String = ""
        Private myAuthCasheFunction As String = PUDefaultLogin_Disable
        Private myCounterManagement As String = COMMON_OFF
        Private myCounterLimit As String = COMMON_OFF
        Private myExtServerAllocation As String = "300"
        ''' <summary>
        ''' CashExpirationDateSetting holds Boolean text that IsCashExpirationDateSetting compares
        ''' without regard to letter case. CashExpirationDate is text starting at "1".
        ''' </summary>
        Private myCashExpirationDateSetting As String = "False"
        Private myCashExpirationDate As String = "1"
        Private myServerReconnectSetting As New CServerReconnectSetting
        Private myServerDownLimitSetting As String = COMMON_OFF
        Private myServerDownLimitSettingInfo As New CServerDownLimitSettingInfo
        Private myClickInfoOverwrite As String = COMMON_OFF

        ''' <summary>
        ''' These two fields start as Nothing and have no public string property. XmlSerializer,
        ''' Copy and Equals therefore never see them, and they are reachable only through IsEnable
        ''' and IsValidChk.
        ''' </summary>
        Private myEnable As String
        Private myValiChk As String

        '認証有り・無しタイプ
        Public Const AuthType_None As String = "None"
        ''' <summary>
        ''' These are the AuthType texts the code recognises. IsAuthTypeServer tests for
        ''' AuthType_Server only, not for the combined modes.
        ''' </summary>
        Public Const AuthType_Server As String = "Server"
        Public Const AuthType_Device As String = "Device"
        Public Const AuthType_DeviceAndServer As String = "DeviceAndServer"
        Public Const AuthType_MiddleServer As String = "MiddleServer"
        Public Const AuthType_DeviceAndExtServer As String = "DeviceAndExtServer"

        Public Const DefaultAuthType_ExtentionServer As String = "ExtentionServer"

        'パブリックユーザー
        Public Const PUDefaultLogin_Enable As String = "Enable"
        Public Const PUDefaultLogin_Disable As String = "Disable"

        ''' <summary>
        ''' The getters that test against COMMON_ON return False for "Off", for empty text and for
        ''' any other value.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        'デフォルト認証方式
        Public Const DefaultAuthType_Device As String = "Device"
        Public Const DefaultAuthType_Server As String = "Server"

        Public Property AuthType() As String
            Get
                Return Me.myAuthType
            End Get
            Set(ByVal value As String)
                Me.myAuthType = value
            End Set
        End Property

        ''' <summary>
        ''' ミドルサーバ利用
        ''' </summary>
        Public Property MiddleServerUse() As String
            Get
                Return Me.myMiddleServerUse
            End Get
            Set(ByVal value As String)
                Me.myMiddleServerUse = value
            End Set
        End Property

        ''' <summary>
        ''' 認証カードID情報についてエイリアスも可とするかしないか
        ''' </summary>
        Public Property AuthCardIDAddition() As String
            Get
                Return Me.myAuthCardIDAddition
            End Get
            Set(ByVal value As String)
                Me.myAuthCardIDAddition = value
            End Set
        End Property

        ''' <summary>
        ''' カウント数の遠隔管理
        ''' </summary>
        Public Property CountRemoteManagement() As String
            Get
                Return Me.myCountRemoteManagement
            End Get
            Set(ByVal value As String)
                Me.myCountRemoteManagement = value
            End Set
        End Property

        ''' <summary>
        ''' 登録情報一覧
        ''' </summary>
        Public Property ListOn() As String
            Get
                Return Me.myListOn
            End Get
            Set(ByVal value As String)
                Me.myListOn = value
            End Set
        End Property

        ''' <summary>
        ''' 割り当て制認証ユーザー
        ''' </summary>
        Public Property AssignedAuthUser() As String
            Get
                Return Me.myAssignedAuthUser
            End Get
            Set(ByVal value As String)
                Me.myAssignedAuthUser = value
            End Set
        End Property

        ''' <summary>
        ''' 拡張サーバー割り当て数
        ''' </summary>
        Public Property ExtServerAllocation() As String
            Get
                Return Me.myExtServerAllocation
            End Get
            Set(ByVal value As String)
                Me.myExtServerAllocation = value
            End Set
        End Property

        ''' <summary>
        ''' パブリックユーザー
        ''' </summary>
        Public Property PublicUser() As String
            Get
                Return Me.myPublicUser
            End Get
            Set(ByVal value As String)
                Me.myPublicUser = value
            End Set
        End Property

        ''' <summary>
        ''' パブリックユーザーデフォルトログイン
        ''' </summary>
        Public Property PublicUserDefaultLogin() As String
            Get
                Return Me.myPublicUserDefaultLogin
            End Get
            Set(ByVal value As String)
                Me.myPublicUserDefaultLogin = value
            End Set
        End Property

        ''' <summary>
        ''' 認証キャッシュ機能
        ''' </summary>
        Public Property AuthCasheFunction() As String
            Get
                Return Me.myAuthCasheFunction
            End Get
            Set(ByVal value As String)
                Me.myAuthCasheFunction = value
            End Set
        End Property

        ''' <summary>
        ''' カウント数の管理
        ''' </summary>
        Public Property CounterManagement() As String
            Get
                Return Me.myCounterManagement
            End Get
            Set(ByVal value As String)
                Me.myCounterManagement = value
            End Set
        End Property

        ''' <summary>
        ''' カウント数の制限
        ''' </summary>
        Public Property CounterLimit() As String
            Get
                Return Me.myCounterLimit
            End Get
            Set(ByVal value As String)
                Me.myCounterLimit = value
            End Set
        End Property

        ''' <summary>
        ''' 本体機器管理者設定
        ''' </summary>
        Public Property BoxAdmin() As String
            Get
                Return Me.myBoxAdmin
            End Get
            Set(ByVal value As String)
                Me.myBoxAdmin = value
            End Set
        End Property

        ''' <summary>
        ''' 認証キャッシュ機能
        ''' </summary>
        Public Property AuthenticationCash() As String
            Get
                Return Me.myAuthenticationCash
            End Get
            Set(ByVal value As String)
                Me.myAuthenticationCash = value
            End Set
        End Property


        ''' <summary>
        ''' ユーザー情報上書き登録
        ''' </summary>
        Public Property OverWriteUserInfo() As String
            Get
                Return Me.myOverWriteUserInfo
            End Get
            Set(ByVal value As String)
                Me.myOverWriteUserInfo = value
            End Set
        End Property


        ''' <summary>
        ''' デフォルト認証方式
        ''' </summary>
        Public Property DefaultAuthType() As String
            Get
                Return Me.myDefaultAuthType
            End Get
            Set(ByVal value As String)
                Me.myDefaultAuthType = value
            End Set
        End Property


        ''' <summary>
        ''' サーバ設定
        ''' </summary>
        Public Property ServerSetting() As CServerSetting
            Get
                Return Me.myServerSetting
            End Get
            Set(ByVal value As CServerSetting)
                Me.myServerSetting = value
            End Set
        End Property

        ''' <summary>
        ''' ホームアドレス作成有効化
        ''' </summary>
        Public Property EnableHomeAddress() As String
            Get
                Return Me.myEnableHomeAddress
            End Get
            Set(ByVal value As String)
                Me.myEnableHomeAddress = value
            End Set
        End Property

        ''' <summary>
        ''' 送信先制限
        ''' </summary>
        Public Property SendAddressLimit() As String
            Get
                Return Me.mySendAddressLimit
            End Get
            Set(ByVal value As String)
                Me.mySendAddressLimit = value
            End Set
        End Property

        ''' <summary>
        ''' キャッシュ設定
        ''' </summary>
        Public Property CashExpirationDateSetting() As String
            Get
                Return myCashExpirationDateSetting
            End Get
            Set(ByVal value As String)
                myCashExpirationDateSetting = value
            End Set
        End Property


        ''' <summary>
        ''' キャッシュ有効期限
        ''' </summary>
        Public Property CashExpirationDate() As String
            Get
                Return myCashExpirationDate
            End Get
            Set(ByVal value As String)
                myCashExpirationDate = value
            End Set
        End Property

        ''' <summary>
        ''' サーバ再接続設定
        ''' </summary>
        Public Property ServerReconnectSetting() As CServerReconnectSetting
            Get
                Return myServerReconnectSetting
            End Get
            Set(ByVal value As CServerReconnectSetting)
                myServerReconnectSetting = value
            End Set
        End Property


        ''' <summary>
        ''' サーバダウン時のジョブ制限
        ''' </summary>
        Public Property ServerDownLimitSetting() As String
            Get
                Return myServerDownLimitSetting
            End Get
            Set(ByVal value As String)
                myServerDownLimitSetting = value
            End Set
        End Property


        ''' <summary>
        ''' サーバー接続断時の制限設定
        ''' </summary>
        Public Property ServerDownLimitSettingInfo() As CServerDownLimitSettingInfo
            Get
                Return myServerDownLimitSettingInfo
            End Get
            Set(ByVal value As CServerDownLimitSettingInfo)
                myServerDownLimitSettingInfo = value
            End Set
        End Property

        Public Property ClickInfoOverwrite() As String
            Get
                Return Me.myClickInfoOverwrite
            End Get
            Set(ByVal value As String)
                Me.myClickInfoOverwrite = value
            End Set
        End Property




        ''' <summary>
        ''' Copy(Clone)
        ''' </summary>
        ''' <returns>Copy(Clone)</returns>
        Public Function Copy() As CAuthMode

            '変数宣言
            Dim objInfo As New CAuthMode

            ' myEnable and myValiChk are not carried over, so on the copy both IsEnable and
            ' IsValidChk read False until they are set.
            With objInfo
                .AuthType = AuthType
                .MiddleServerUse = MiddleServerUse
                .AuthCardIDAddition = AuthCardIDAddition
                .CountRemoteManagement = CountRemoteManagement
                .ListOn = ListOn
                .AssignedAuthUser = AssignedAuthUser
                .ExtServerAllocation = ExtServerAllocation
                .PublicUser = PublicUser
                .PublicUserDefaultLogin = PublicUserDefaultLogin
                .BoxAdmin = BoxAdmin
                .AuthenticationCash = AuthenticationCash
                .OverWriteUserInfo = OverWriteUserInfo
                .DefaultAuthType = DefaultAuthType
                ' Each nested settings object comes from its own Copy, as do
                ' ServerReconnectSetting and ServerDownLimitSettingInfo below, so the copy does
                ' not share those objects by reference unless their Copy returns the same
                ' instance.
                .ServerSetting = ServerSetting.Copy()
                .EnableHomeAddress = EnableHomeAddress
                .SendAddressLimit = SendAddressLimit
                .AuthCasheFunction = AuthCasheFunction
                .CounterManagement = CounterManagement
                .CounterLimit = CounterLimit
                .CashExpirationDateSetting = CashExpirationDateSetting
                .CashExpirationDate = CashExpirationDate
                .ServerReconnectSetting = ServerReconnectSetting.Copy()
                .ServerDownLimitSetting = ServerDownLimitSetting
                .ServerDownLimitSettingInfo = ServerDownLimitSettingInfo.Copy()
                .ClickInfoOverwrite = ClickInfoOverwrite
            End With

            Return objInfo

        End Function


        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo">Compare Object</param>
        ''' <returns>Equals:True NotEquals:False </returns>
        Public Overloads Function Equals(ByVal objInfo As CAuthMode) As Boolean

            With objInfo
                ' Text values are compared with String.Equals, which is ordinal, so "On" and "on"
                ' differ here. The first mismatch returns False.
                If AuthType.Equals(.AuthType) = False Then Return False
                If MiddleServerUse.Equals(.MiddleServerUse) = False Then Return False
                If AuthCardIDAddition.Equals(.AuthCardIDAddition) = False Then Return False
                If CountRemoteManagement.Equals(.CountRemoteManagement) = False Then Return False
                ' ListOn is compared through IsListOn, so both texts are converted to Boolean
                ' first; for example, "true" equals "True". PublicUser and BoxAdmin below are
                ' compared the same way.
                If IsListOn.Equals(.IsListOn) = False Then Return False
                ' ExtServerAllocation is compared as text, like AssignedAuthUser.
                If ExtServerAllocation.Equals(.ExtServerAllocation) = False Then Return False
                If AssignedAuthUser.Equals(.AssignedAuthUser) = False Then Return False
                If IsPublicUser.Equals(.IsPublicUser) = False Then Return False
                If PublicUserDefaultLogin.Equals(.PublicUserDefaultLogin) = False Then Return False
                If IsBoxAdmin.Equals(.IsBoxAdmin) = False Then Return False
                If AuthenticationCash.Equals(.AuthenticationCash) = False Then Return False
                If OverWriteUserInfo.Equals(.OverWriteUserInfo) = False Then Return False
                If DefaultAuthType.Equals(.DefaultAuthType) = False Then Return False
                ' Nested settings are compared by whatever Equals their classes supply.
                If ServerSetting.Equals(.ServerSetting) = False Then Return False
                If EnableHomeAddress.Equals(.EnableHomeAddress) = False Then Return False
                If SendAddressLimit.Equals(.SendAddressLimit) = False Then Return False
                If AuthCasheFunction.Equals(.AuthCasheFunction) = False Then Return False
                If CounterManagement.Equals(.CounterManagement) = False Then Return False
                If CounterLimit.Equals(.CounterLimit) = False Then Return False
                If CashExpirationDateSetting.Equals(.CashExpirationDateSetting) = False Then Return False
                If CashExpirationDate.Equals(.CashExpirationDate) = False Then Return False
                If ServerReconnectSetting.Equals(.ServerReconnectSetting) = False Then Return False
                If ServerDownLimitSetting.Equals(.ServerDownLimitSetting) = False Then Return False
                If ServerDownLimitSettingInfo.Equals(.ServerDownLimitSettingInfo) = False Then Return False
                If ClickInfoOverwrite.Equals(.ClickInfoOverwrite) = False Then Return False
            End With

            ' Reaching this line means every listed value matched. IsEnable and IsValidChk play no
            ' part in equality.
            Return True

        End Function

        Public Function IsAuthTypeServer() As Boolean
            ' Calling Equals on the constant means a Nothing AuthType simply returns False.
            ' "DeviceAndServer" and the other combined modes also return False.
            If AuthType_Server.Equals(AuthType) Then
                Return True
            Else
                Return False
            End If
        End Function

        <XmlIgnore()> _
        Public Property IsListOn() As Boolean
            Get
                ' Converts the ListOn text to Boolean on every read, and the setter stores "True"
                ' or "False". IsPublicUser and IsBoxAdmin below follow the same pattern for their
                ' fields.
                Return myListOn
            End Get
            Set(ByVal value As Boolean)
                myListOn = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsPublicUser() As Boolean
            Get
                Return myPublicUser
            End Get
            Set(ByVal value As Boolean)
                myPublicUser = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsBoxAdmin() As Boolean
            Get
                Return myBoxAdmin
            End Get
            Set(ByVal value As Boolean)
                myBoxAdmin = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsPublicUserDefaultLogin() As Boolean
            Get
                ' Only the exact text "Enable" reads as True. "Disable", empty text or anything
                ' else reads as False, and the setter always writes one of the two constants.
                If myPublicUserDefaultLogin = PUDefaultLogin_Enable Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myPublicUserDefaultLogin = PUDefaultLogin_Enable
                Else
                    myPublicUserDefaultLogin = PUDefaultLogin_Disable
                End If
            End Set
        End Property

        ''' <summary>
        ''' ホームアドレス作成有効化
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnableHomeAddress() As Boolean
            Get
                ' Empty text reads as False and is left unchanged, unlike the getters from
                ' IsMiddleServerUse onward, which rewrite it.
                If myEnableHomeAddress = COMMON_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myEnableHomeAddress = COMMON_ON
                Else
                    myEnableHomeAddress = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' 送信先制限
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsSendAddressLimit() As Boolean
            Get
                If mySendAddressLimit = COMMON_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    ' The setter writes through the SendAddressLimit property rather than the
                    ' field, with the same effect. It replaces the initial empty text with "On" or
                    ' "Off".
                    SendAddressLimit = COMMON_ON
                Else
                    SendAddressLimit = COMMON_OFF
                End If
            End Set
        End Property


        ''' <summary>
        ''' ミドルサーバ利用
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsMiddleServerUse() As Boolean
            Get
                ' Reading this property has a side effect. Empty or Nothing text is rewritten to
                ' "Off", so MiddleServerUse then returns "Off" instead of "", and Equals against a
                ' copy that has not been read can then report a difference.
                If String.IsNullOrEmpty(myMiddleServerUse) = True Then
                    myMiddleServerUse = COMMON_OFF
                End If

                If myMiddleServerUse.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myMiddleServerUse = COMMON_ON
                Else
                    myMiddleServerUse = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' 認証カードIDの付与有無
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsAuthCardIDAddition() As Boolean
            Get
                ' Applies the same normalisation on read: empty text is stored as "Off" before the
                ' comparison.
                If String.IsNullOrEmpty(myAuthCardIDAddition) = True Then
                    myAuthCardIDAddition = COMMON_OFF
                End If

                If myAuthCardIDAddition.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myAuthCardIDAddition = COMMON_ON
                Else
                    myAuthCardIDAddition = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' カウント数の遠隔管理
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsCountRemoteManagement() As Boolean
            Get
                ' Reading turns empty text into "Off" here as well, which changes what
                ' CountRemoteManagement and the XML show afterwards.
                If String.IsNullOrEmpty(myCountRemoteManagement) = True Then
                    myCountRemoteManagement = COMMON_OFF
                End If

                If myCountRemoteManagement.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myCountRemoteManagement = COMMON_ON
                Else
                    myCountRemoteManagement = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' 認証キャッシュ機能
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsAuthenticationCash() As Boolean
            Get
                ' Applies the same read-time normalisation to AuthenticationCash. Only "On" gives
                ' True.
                If String.IsNullOrEmpty(myAuthenticationCash) = True Then
                    myAuthenticationCash = COMMON_OFF
                End If

                If myAuthenticationCash.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myAuthenticationCash = COMMON_ON
                Else
                    myAuthenticationCash = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Overwrite  User Information
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsOverWriteUserInfo() As Boolean
            Get
                ' Empty text is stored as "Off" on read. Only "On" makes OverWriteUserInfo read as
                ' True.
                If String.IsNullOrEmpty(myOverWriteUserInfo) = True Then
                    myOverWriteUserInfo = COMMON_OFF
                End If

                If myOverWriteUserInfo.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myOverWriteUserInfo = COMMON_ON
                Else
                    myOverWriteUserInfo = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' データ有効無効プロパティ
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Tests for Nothing and empty text without changing the field. It compares
                ' upper-cased text, so "on" and "ON" also read as True.
                If myEnable Is Nothing = True OrElse myEnable.Length = 0 Then
                    Return False
                Else
                    If myEnable.ToUpper.Equals(COMMON_ON.ToUpper) Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' 有効チェック
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsValidChk() As Boolean
            Get
                ' myValiChk starts as Nothing, so the first read stores "Off". On a fresh object
                ' this field changes only through this property.
                If String.IsNullOrEmpty(myValiChk) = True Then
                    myValiChk = COMMON_OFF
                End If

                If myValiChk.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myValiChk = COMMON_ON
                Else
                    myValiChk = COMMON_OFF
                End If
            End Set
        End Property


        ''' <summary>
        ''' キャッシュ設定
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsCashExpirationDateSetting() As Boolean
            Get
                ' Compares against the upper-cased text of True, so "true", "True" and "TRUE" all
                ' read as True. Nothing or empty text reads as False and is left unchanged.
                If myCashExpirationDateSetting Is Nothing = True OrElse myCashExpirationDateSetting.Length = 0 Then
                    Return False
                Else
                    If myCashExpirationDateSetting.ToUpper.Equals(True.ToString.ToUpper) Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    ' True.ToString gives "True" and False.ToString gives "False", matching the
                    ' field's initial value of "False".
                    myCashExpirationDateSetting = True.ToString
                Else
                    myCashExpirationDateSetting = False.ToString
                End If
            End Set
        End Property

    End Class
End Namespace
