' Holds the XML-serializable settings for user-authentication servers: a server-group setting, a
' reconnect setting, a server setting, and simple server groups with a typed list of them. Each
' class fills its defaults in its constructor. Each offers Copy, which builds a new instance and
' takes nested objects from their own Copy, and an Equals overload that compares fields in order
' and stops at the first difference. String properties hold the text that XmlSerializer reads and
' writes, and Boolean properties such as IsEnable, IsServerReconnect and IsEntryInfo convert
' between that text and True/False. EditFlag records edit state, and helpers such as IsError,
' IsEdited and IsEntry map its values to answers; the list class reports whether any item has an
' error or an edit.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV79.Device.Common

Namespace UserAuth.Parameter
    ''' <summary>
    ''' サーバーグループの設定
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="ServerGroupSetting")> _
    Public Class CServerGroupSetting
        ''' <summary>
        ''' The default group is held as text, "0" from the constructor, and
        ''' DefaultServerGroupNumber turns it into an Integer.
        ''' </summary>
        Private myDefaultServerGroup As String
        Private myServerGroupInfoList As CServerGroupInfoList
        Private myAuthenticationServerInfoList As CAuthenticationServerInfoList
        ''' <summary>
        ''' Enable holds the "On"/"Off" text that gets serialized, and IsEnable is the Boolean view
        ''' of it.
        ''' </summary>
        Private myEnable As String
        Private myIccServerGroupInfoList As CIccServerGroupInfoList
        Private myIccServerGroupServerInfoList As CIccServerGroupServerInfoList
        Private mySimpleServerGroupInfoList As CSimpleServerGroupInfoList
        Private mySimpleServerGroupServerInfoList As CSimpleServerGroupServerInfoList
        ''' <summary>
        ''' EditFlag and DefaultServerModifyFlag are XmlIgnore'd, so they are not serialized, and
        ''' Equals compares neither of them.
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag
        Private myDefaultServerModifyFlag As Boolean

        ''' <summary>
        ''' 機能状態:”On”
        ''' </summary>
        ''' <remarks></remarks>
        Private Const FUNC_STAUS_ON As String = "On"

        ''' <summary>
        ''' 機能状態:”Off”
        ''' </summary>
        ''' <remarks></remarks>
        Private Const FUNC_STAUS_OFF As String = "Off"


        Public Property DefaultServerGroup() As String
            Get
                Return myDefaultServerGroup
            End Get
            Set(ByVal value As String)
                myDefaultServerGroup = value
            End Set
        End Property

        Public Property ServerGroupInfoList() As CServerGroupInfoList
            Get
                Return myServerGroupInfoList
            End Get
            Set(ByVal value As CServerGroupInfoList)
                myServerGroupInfoList = value
            End Set
        End Property

        Public Property AuthenticationServerInfoList() As CAuthenticationServerInfoList
            Get
                Return myAuthenticationServerInfoList
            End Get
            Set(ByVal value As CAuthenticationServerInfoList)
                myAuthenticationServerInfoList = value
            End Set
        End Property

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property IccServerGroupInfoList() As CIccServerGroupInfoList
            Get
                Return myIccServerGroupInfoList
            End Get
            Set(ByVal value As CIccServerGroupInfoList)
                myIccServerGroupInfoList = value
            End Set
        End Property

        Public Property IccServerGroupServerInfoList() As CIccServerGroupServerInfoList
            Get
                Return myIccServerGroupServerInfoList
            End Get
            Set(ByVal value As CIccServerGroupServerInfoList)
                myIccServerGroupServerInfoList = value
            End Set
        End Property

        ''' <summary>
        ''' SimpleServerGroup情報
        ''' </summary>
        ''' <value>CSimpleServerGroupInfoList</value>
        ''' <returns>CSimpleServerGroupInfoList</returns>
        ''' <remarks></remarks>
        Public Property SimpleServerGroupInfoList() As CSimpleServerGroupInfoList
            Get
                Return mySimpleServerGroupInfoList
            End Get
            Set(ByVal value As CSimpleServerGroupInfoList)
                mySimpleServerGroupInfoList = value
            End Set
        End Property

        ''' <summary>
        ''' SimpleServerGroupServer情報
        ''' </summary>
        ''' <value>CSimpleServerGroupServerInfoList</value>
        ''' <returns>CSimpleServerGroupServerInfoList</returns>
        ''' <remarks></remarks>
        Public Property SimpleServerGroupServerInfoList() As CSimpleServerGroupServerInfoList
            Get
                Return mySimpleServerGroupServerInfoList
            End Get
            Set(ByVal value As CSimpleServerGroupServerInfoList)
                mySimpleServerGroupServerInfoList = value
            End Set
        End Property


        ''' <summary>
        ''' Every list starts out created rather than Nothing, so Copy and Equals can call into them
        ''' without checks; Enable starts as "Off" and EditFlag as NotRegistered.
        ''' </summary>
        Public Sub New()
            myDefaultServerGroup = "0"
            myServerGroupInfoList = New CServerGroupInfoList()
            myAuthenticationServerInfoList = New CAuthenticationServerInfoList()
            myEnable = FUNC_STAUS_OFF
            myIccServerGroupInfoList = New CIccServerGroupInfoList
            myIccServerGroupServerInfoList = New CIccServerGroupServerInfoList
            mySimpleServerGroupInfoList = New CSimpleServerGroupInfoList
            mySimpleServerGroupServerInfoList = New CSimpleServerGroupServerInfoList
            myEditFlag = CEnumDefine.EEditFlag.NotRegistered

        End Sub

        ''' <summary>
        ''' Each nested list comes from that list's own Copy instead of having its reference
        ''' assigned.
        ''' </summary>
        Public Function Copy() As CServerGroupSetting
            Dim objInfo As New CServerGroupSetting
            With objInfo
                .DefaultServerGroup = DefaultServerGroup
                .ServerGroupInfoList = ServerGroupInfoList.Copy
                .AuthenticationServerInfoList = AuthenticationServerInfoList.Copy()
                .Enable = Enable
                ' EditFlag is carried over, but DefaultServerModifyFlag is not, so the copy's flag
                ' starts as False.
                .EditFlag = EditFlag
                .IccServerGroupInfoList = IccServerGroupInfoList.Copy()
                .IccServerGroupServerInfoList = IccServerGroupServerInfoList.Copy
                .SimpleServerGroupInfoList = SimpleServerGroupInfoList.Copy
                .SimpleServerGroupServerInfoList = SimpleServerGroupServerInfoList.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, since .DefaultServerGroup is read at once; two settings in
        ''' different edit states can still compare equal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CServerGroupSetting) As Boolean
            With objInfo
                ' String.Equals is an ordinal, case-sensitive match, so "1" and "01" differ here
                ' even though DefaultServerGroupNumber gives 1 for both.
                If Not DefaultServerGroup.Equals(.DefaultServerGroup) Then
                    Return False
                End If
                If Not ServerGroupInfoList.Equals(.ServerGroupInfoList) Then
                    Return False
                End If
                If Not AuthenticationServerInfoList.Equals(.AuthenticationServerInfoList) Then
                    Return False
                End If
                ' Enable is compared as text, so "On" and "on" count as different even though
                ' IsEnable returns True for both.
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not IccServerGroupInfoList.Equals(.IccServerGroupInfoList) Then
                    Return False
                End If
                If Not IccServerGroupServerInfoList.Equals(.IccServerGroupServerInfoList) Then
                    Return False
                End If
                ' Delegates to CSimpleServerGroupInfoList.Equals, which compares items pairwise in
                ' order and ignores each item's EditFlag.
                If Not SimpleServerGroupInfoList.Equals(.SimpleServerGroupInfoList) Then
                    Return False
                End If
                If Not SimpleServerGroupServerInfoList.Equals(.SimpleServerGroupServerInfoList) Then
                    Return False
                End If
            End With

            Return True
        End Function


        ''' <summary>
        ''' デフォルトのサーバーグループ番号を取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function DefaultServerGroupNumber() As Integer
            ' IsNumeric guards CInt, so "abc", an empty string or Nothing give 0 instead of an
            ' exception.
            If Not IsNumeric(myDefaultServerGroup) Then
                Return 0
            End If

            ' CInt rounds a fractional string to the nearest even integer, so "2.5" gives 2. A
            ' numeric string beyond Integer range makes CInt throw OverflowException.
            Return CInt(myDefaultServerGroup)
        End Function

        ''' <summary>
        ''' 変更フラグ：デフォルトサーバ（グループ）
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property DefaultServerModifyFlag() As Boolean
            Get
                Return myDefaultServerModifyFlag
            End Get
            Set(ByVal value As Boolean)
                myDefaultServerModifyFlag = value
            End Set
        End Property

        ''' <summary>
        ''' 編集状態
        ''' </summary>
        ''' <value>EEditFlag</value>
        ''' <returns>EEditFlag</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' エラー状態かをチェックする
        ''' </summary>
        ''' <returns>True:エラー、False:エラーでない</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' Only the two error flags count; every other EditFlag value, NotRegistered included,
            ' returns False.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function


        ''' <summary>
        ''' 編集済の場合、True:編集済、False:編集済ではない
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Only Modified counts here, unlike CSimpleServerGroupInfo.IsEdited, which also
            ' accepts Appended and Deleted.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 機能状態
        ''' 有効の場合、True:有効、False:無効
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Only text equal to "Off" reads as disabled. "On", any other text, an empty
                ' string and Nothing all read as enabled, because VB's = treats Nothing as an
                ' empty string.
                If myEnable = FUNC_STAUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes only "On" or "Off", so any other spelling read from XML is
                ' replaced on the first assignment.
                If value Then
                    myEnable = FUNC_STAUS_ON
                Else
                    myEnable = FUNC_STAUS_OFF
                End If
            End Set
        End Property
    End Class


    ''' <summary>
    ''' サーバーの再接続設定
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="ServerReconnectSetting")> _
    Public Class CServerReconnectSetting
        ''' <summary>
        ''' These are the two mode texts for ServerReconnect; IsServerReconnect and IsServerLogin
        ''' compare against them case-insensitively.
        ''' </summary>
        Public Const ServerReconnect_NonInterval As String = "NonInterval"
        Public Const ServerReconnect_Interval As String = "Interval"
        Private myServerReconnect As String
        ''' <summary>
        ''' The interval stays text and is never parsed in this class.
        ''' </summary>
        Private myIntervalTime As String

        Public Property ServerReconnect() As String
            Get
                Return myServerReconnect
            End Get
            Set(ByVal value As String)
                myServerReconnect = value
            End Set
        End Property

        Public Property IntervalTime() As String
            Get
                Return myIntervalTime
            End Get
            Set(ByVal value As String)
                myIntervalTime = value
            End Set
        End Property

        ''' <summary>
        ''' Starts in NonInterval mode with an interval of "30", so IsServerLogin is True and
        ''' IsServerReconnect is False for a new instance.
        ''' </summary>
        Public Sub New()
            myServerReconnect = ServerReconnect_NonInterval
            myIntervalTime = "30"
        End Sub

        ''' <summary>
        ''' Both fields are strings, so a member-wise copy shares no mutable state with this
        ''' instance.
        ''' </summary>
        Public Function Copy() As CServerReconnectSetting
            Dim objInfo As New CServerReconnectSetting
            With objInfo
                .ServerReconnect = ServerReconnect
                .IntervalTime = IntervalTime
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Neither objInfo nor this instance's ServerReconnect may be Nothing. The mode check is
        ''' case-sensitive, so "Interval" and "INTERVAL" differ here.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CServerReconnectSetting) As Boolean
            With objInfo
                If Not ServerReconnect.Equals(.ServerReconnect) Then
                    Return False
                End If
                ' IntervalTime only matters in Interval mode. Two NonInterval settings with "30"
                ' and "60" are equal, while two Interval settings with those values are not.
                If ServerReconnect.ToUpper.Equals(ServerReconnect_Interval.ToUpper) Then
                    If Not IntervalTime.Equals(.IntervalTime) Then
                        Return False
                    End If
                End If
            End With

            Return True
        End Function


        ''' <summary>
        ''' サーバーの再接続
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsServerReconnect() As Boolean
            Get
                ' Nothing or empty text returns False before ToUpper is reached, since ToUpper
                ' would throw on Nothing.
                If (myServerReconnect IsNot Nothing) AndAlso (myServerReconnect.Length > 0) Then
                    ' Upper-casing both sides accepts "interval" or "INTERVAL" as Interval mode.
                    If myServerReconnect.ToUpper.Equals(ServerReconnect_Interval.ToUpper) Then
                        Return True
                    End If
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Only the mode text changes; IntervalTime keeps its value, so switching back to
                ' Interval restores the earlier interval.
                If value Then
                    myServerReconnect = ServerReconnect_Interval
                Else
                    myServerReconnect = ServerReconnect_NonInterval
                End If
            End Set
        End Property

        ''' <summary>
        ''' サーバー認証時
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsServerLogin() As Boolean
            Get
                ' This mirrors IsServerReconnect. For "Interval" or "NonInterval" exactly one of
                ' the two properties is True, but any other text, an empty string or Nothing makes
                ' both False.
                If (myServerReconnect IsNot Nothing) AndAlso (myServerReconnect.Length > 0) Then
                    If myServerReconnect.ToUpper.Equals(ServerReconnect_NonInterval.ToUpper) Then
                        Return True
                    End If
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                ' Setting False selects Interval mode, so IsServerLogin = False has the same
                ' effect as IsServerReconnect = True.
                If value Then
                    myServerReconnect = ServerReconnect_NonInterval
                Else
                    myServerReconnect = ServerReconnect_Interval
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' サーバーの設定
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="ServerSetting")> _
    Public Class CServerSetting

        ''' <summary>
        ''' These are the texts the string properties take: COMMON_ON/COMMON_OFF for
        ''' SearchAttributeAuthPermission, the ServerType_ names for ServerType, and the
        ''' AuthenticationWithPassword_ names for AuthenticationWithPassword.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        Public Const ServerType_Ntlm As String = "Ntlm"
        Public Const ServerType_ActiveDirectory As String = "ActiveDirectory"
        Public Const AuthenticationWithPassword_Input As String = "Input"
        Public Const AuthenticationWithPassword_UserAuthentication As String = "UserAuthentication"
        Public Const AuthenticationWithPassword_DynamicAuthentication As String = "DynamicAuthentication"

        Private myServerType As String
        Private myActiveDirectoryDomain As String
        Private myNtlmDomain As String
        Private myNdsTree As String
        Private myNdsContext As String
        Private myAuthenticationWithPassword As String
        Private myServerReconnectSetting As CServerReconnectSetting
        Private myFunctionLimit As CFunctionLimit
        ''' <summary>
        ''' This is a text position resolved by DefaultActiveDirectoryDomainInfo, "1" by default.
        ''' </summary>
        Private myDefaultActiveDirectoryDomain As String
        Private myActiveDirectoryDomainInfoList As CActiveDirectoryDomainInfoList
        Private myActiveDirectoryTicket As CActiveDirectoryTicket
        ''' <summary>
        ''' This is the "On"/"Off" text behind IsSearchAttributeAuthPermission, and reading that
        ''' property can rewrite it.
        ''' </summary>
        Private mySearchAttributeAuthPermission As String
        Private myDefaultServerModifyFlag As Boolean
        Private myAuthenticationServerInfoList As CAuthenticationServerInfoList

        Public Property ServerType() As String
            Get
                Return myServerType
            End Get
            Set(ByVal value As String)
                myServerType = value
            End Set
        End Property

        Public Property ActiveDirectoryDomain() As String
            Get
                Return myActiveDirectoryDomain
            End Get
            Set(ByVal value As String)
                myActiveDirectoryDomain = value
            End Set
        End Property

        Public Property NtlmDomain() As String
            Get
                Return myNtlmDomain
            End Get
            Set(ByVal value As String)
                myNtlmDomain = value
            End Set
        End Property

        Public Property NdsTree() As String
            Get
                Return myNdsTree
            End Get
            Set(ByVal value As String)
                myNdsTree = value
            End Set
        End Property

        Public Property NdsContext() As String
            Get
                Return myNdsContext
            End Get
            Set(ByVal value As String)
                myNdsContext = value
            End Set
        End Property

        Public Property AuthenticationWithPassword() As String
            Get
                Return myAuthenticationWithPassword
            End Get
            Set(ByVal value As String)
                myAuthenticationWithPassword = value
            End Set
        End Property

        Public Property ServerReconnectSetting() As CServerReconnectSetting
            Get
                Return myServerReconnectSetting
            End Get
            Set(ByVal value As CServerReconnectSetting)
                myServerReconnectSetting = value
            End Set
        End Property

        Public Property FunctionLimit() As CFunctionLimit
            Get
                Return myFunctionLimit
            End Get
            Set(ByVal value As CFunctionLimit)
                myFunctionLimit = value
            End Set
        End Property

        Public Property DefaultActiveDirectoryDomain() As String
            Get
                Return myDefaultActiveDirectoryDomain
            End Get
            Set(ByVal value As String)
                myDefaultActiveDirectoryDomain = value
            End Set
        End Property

        Public Property ActiveDirectoryDomainInfoList() As CActiveDirectoryDomainInfoList
            Get
                Return myActiveDirectoryDomainInfoList
            End Get
            Set(ByVal value As CActiveDirectoryDomainInfoList)
                myActiveDirectoryDomainInfoList = value
            End Set
        End Property

        Public Property ActiveDirectoryTicket() As CActiveDirectoryTicket
            Get
                Return myActiveDirectoryTicket
            End Get
            Set(ByVal value As CActiveDirectoryTicket)
                myActiveDirectoryTicket = value
            End Set
        End Property

        Public Property SearchAttributeAuthPermission() As String
            Get
                Return mySearchAttributeAuthPermission
            End Get
            Set(ByVal value As String)
                mySearchAttributeAuthPermission = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps this list out of the XML, so a serialize-and-deserialize round trip
        ''' loses it, yet Copy and Equals still include it.
        ''' </summary>
        <XmlIgnore()> _
        Public Property AuthenticationServerInfoList() As CAuthenticationServerInfoList
            Get
                Return myAuthenticationServerInfoList
            End Get
            Set(ByVal value As CAuthenticationServerInfoList)
                myAuthenticationServerInfoList = value
            End Set
        End Property

        ''' <summary>
        ''' 変更フラグ：デフォルトサーバ（ニックネーム）
        ''' </summary>
        ''' <remarks></remarks>
        Public Property DefaultServerModifyFlag() As Boolean
            Get
                ' This flag has no XmlIgnore, unlike the same-named flag in CServerGroupSetting,
                ' so XmlSerializer writes it; Copy and Equals both leave it out.
                Return myDefaultServerModifyFlag
            End Get
            Set(ByVal value As Boolean)
                myDefaultServerModifyFlag = value
            End Set
        End Property


        ''' <summary>
        ''' Every string starts as "" or a constant and every nested object is created, which Copy
        ''' and Equals rely on when they call members without checks.
        ''' </summary>
        Public Sub New()
            myServerType = ""
            myActiveDirectoryDomain = ""
            myNtlmDomain = ""
            myNdsTree = ""
            myNdsContext = ""
            myAuthenticationWithPassword = AuthenticationWithPassword_Input
            myServerReconnectSetting = New CServerReconnectSetting
            myFunctionLimit = New CFunctionLimit
            ' The default "1" selects the first entry of the domain list.
            myDefaultActiveDirectoryDomain = "1"
            myActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
            myActiveDirectoryTicket = New CActiveDirectoryTicket
            mySearchAttributeAuthPermission = COMMON_OFF
            myAuthenticationServerInfoList = New CAuthenticationServerInfoList
        End Sub

        ''' <summary>
        ''' Strings are assigned directly. The reconnect setting, function limit, domain list,
        ''' ticket and server list each come from their own Copy, and DefaultServerModifyFlag is not
        ''' carried over.
        ''' </summary>
        Public Function Copy() As CServerSetting
            Dim objInfo As New CServerSetting
            With objInfo
                .ServerType = ServerType
                .ActiveDirectoryDomain = ActiveDirectoryDomain
                .NtlmDomain = NtlmDomain
                .NdsTree = NdsTree
                .NdsContext = NdsContext
                .AuthenticationWithPassword = AuthenticationWithPassword
                .ServerReconnectSetting = ServerReconnectSetting.Copy
                .FunctionLimit = FunctionLimit.Copy
                .DefaultActiveDirectoryDomain = DefaultActiveDirectoryDomain
                .ActiveDirectoryDomainInfoList = ActiveDirectoryDomainInfoList.Copy
                .ActiveDirectoryTicket = ActiveDirectoryTicket.Copy()
                .SearchAttributeAuthPermission = SearchAttributeAuthPermission
                .AuthenticationServerInfoList = AuthenticationServerInfoList.Copy()
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' ServerType, the domain and NDS fields, AuthenticationWithPassword,
        ''' DefaultActiveDirectoryDomain, the domain list, the reconnect setting, function limit,
        ''' ticket, search-attribute permission and server list decide the result.
        ''' objInfo must not be Nothing, since its members are read straight away.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CServerSetting) As Boolean
            With objInfo
                ' The checks stop at the first mismatch. String checks are ordinal and
                ' case-sensitive, and a Nothing string on this instance throws
                ' NullReferenceException.
                If Not ServerType.Equals(.ServerType) Then
                    Return False
                End If
                If Not ActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) Then
                    Return False
                End If
                If Not NtlmDomain.Equals(.NtlmDomain) Then
                    Return False
                End If
                If Not NdsTree.Equals(.NdsTree) Then
                    Return False
                End If
                If Not NdsContext.Equals(.NdsContext) Then
                    Return False
                End If
                If Not AuthenticationWithPassword.Equals(.AuthenticationWithPassword) Then
                    Return False
                End If
                If Not DefaultActiveDirectoryDomain.Equals(.DefaultActiveDirectoryDomain) Then
                    Return False
                End If
                If Not ActiveDirectoryDomainInfoList.Equals(.ActiveDirectoryDomainInfoList) Then
                    Return False
                End If
                ' Delegates to CServerReconnectSetting.Equals, so a differing IntervalTime only
                ' counts when the mode is Interval.
                If Not ServerReconnectSetting.Equals(.ServerReconnectSetting) Then
                    Return False
                End If
                If Not FunctionLimit.Equals(.FunctionLimit) Then
                    Return False
                End If
                If Not ActiveDirectoryTicket.Equals(.ActiveDirectoryTicket) Then
                    Return False
                End If
                ' Compared as raw text, so "on" and "On" differ here even though
                ' IsSearchAttributeAuthPermission reads both as True.
                If Not SearchAttributeAuthPermission.Equals(.SearchAttributeAuthPermission) Then
                    Return False
                End If
                If Not AuthenticationServerInfoList.Equals(.AuthenticationServerInfoList) Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' デフォルトのドメイン情報を取得する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function DefaultActiveDirectoryDomainInfo() As String
            ' The stored number is 1-based: "1" selects item 0 of the domain list and "3" item 2.
            ' Non-numeric text, "0", negative numbers and numbers beyond the list give an empty string.
            DefaultActiveDirectoryDomainInfo = ""
            If Not IsNumeric(myDefaultActiveDirectoryDomain) Then
                Exit Function
            End If
            Dim DefaultDomain As Integer
            ' A numeric string beyond Integer range makes CInt throw OverflowException before the
            ' range check. "2.5" rounds to 2 and so selects index 1.
            DefaultDomain = CInt(myDefaultActiveDirectoryDomain) - 1
            If DefaultDomain < 0 OrElse DefaultDomain >= myActiveDirectoryDomainInfoList.Count Then
                Exit Function
            End If
            DefaultActiveDirectoryDomainInfo = myActiveDirectoryDomainInfoList.Item(DefaultDomain).ActiveDirectoryDomain
        End Function

        <XmlIgnore()> _
        Public Property IsSearchAttributeAuthPermission() As Boolean
            Get
                ' The getter writes "Off" into the field when it is Nothing or empty, so merely
                ' reading this property changes what Equals, Copy and serialization later see.
                If mySearchAttributeAuthPermission Is Nothing OrElse mySearchAttributeAuthPermission.Length = 0 Then
                    mySearchAttributeAuthPermission = COMMON_OFF
                End If

                ' The match is case-insensitive, so "on" and "ON" read as True and any other
                ' non-empty text reads as False.
                If mySearchAttributeAuthPermission.ToUpper.Equals(COMMON_ON.ToUpper) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    mySearchAttributeAuthPermission = COMMON_ON
                Else
                    mySearchAttributeAuthPermission = COMMON_OFF
                End If
            End Set
        End Property

    End Class

    ''' <summary>
    ''' SimpleServerGroupInfo情報
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="SimpleServerGroupInfo")> _
    Public Class CSimpleServerGroupInfo

        ''' <summary>
        ''' These are the two texts for ServerGroupConnectSetting; GetServerGroupConnectSettingType
        ''' maps them onto the enum.
        ''' </summary>
        Public Const ServerGroupConnectSetting_RoundRobinEnable As String = "RoundRobinEnable"
        Public Const ServerGroupConnectSetting_RoundRobinDisable As String = "RoundRobinDisable"


        ''' <summary>
        ''' Index is kept as text; IsDefault compares it numerically with a given default number.
        ''' </summary>
        Private myIndex As String
        ''' <summary>
        ''' Entry holds "True"/"False" text that IsEntryInfo reads through CBool.
        ''' </summary>
        Private myEntry As String
        Private myServerGroupName As String
        Private myServerSelect1 As String
        Private myServerSelect2 As String
        Private myServerGroupConnectSetting As String
        Private myServerReconnectSetting As CServerReconnectSetting
        Private mySynchronizedServer As String
        ''' <summary>
        ''' This EditFlag has no XmlIgnore, unlike CServerGroupSetting's, so it is serialized. Copy
        ''' keeps it, but Equals does not compare it.
        ''' </summary>
        Private myEditFlag As CEnumDefine.EEditFlag

        ''' <summary>
        ''' インデックス
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        ''' <remarks>1～32</remarks>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal value As String)
                myIndex = value
            End Set
        End Property

        ''' <summary>
        ''' 使用
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        ''' <remarks>True/False</remarks>
        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal value As String)
                myEntry = value
            End Set
        End Property

        ''' <summary>
        ''' 名称
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        ''' <remarks>1～32アルファベット</remarks>
        Public Property ServerGroupName() As String
            Get
                Return myServerGroupName
            End Get
            Set(ByVal value As String)
                myServerGroupName = value
            End Set
        End Property

        ''' <summary>
        ''' プライマリーサーバーグループ
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        ''' <remarks></remarks>
        Public Property ServerSelect1() As String
            Get
                Return myServerSelect1
            End Get
            Set(ByVal value As String)
                myServerSelect1 = value
            End Set
        End Property

        ''' <summary>
        ''' セカンドサーバーグループ
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        ''' <remarks></remarks>
        Public Property ServerSelect2() As String
            Get
                Return myServerSelect2
            End Get
            Set(ByVal value As String)
                myServerSelect2 = value
            End Set
        End Property

        ''' <summary>
        ''' ラウンドロビン機能
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        ''' <remarks>RoundRobinEnable/RoundRobinDisable</remarks>
        Public Property ServerGroupConnectSetting() As String
            Get
                Return myServerGroupConnectSetting
            End Get
            Set(ByVal value As String)
                myServerGroupConnectSetting = value
            End Set
        End Property

        ''' <summary>
        ''' 再接続設定
        ''' </summary>
        ''' <value>CServerReconnectSetting</value>
        ''' <returns>CServerReconnectSetting</returns>
        ''' <remarks></remarks>
        Public Property ServerReconnectSetting() As CServerReconnectSetting
            Get
                Return myServerReconnectSetting
            End Get
            Set(ByVal value As CServerReconnectSetting)
                myServerReconnectSetting = value
            End Set
        End Property

        ''' <summary>
        ''' 編集状態
        ''' </summary>
        ''' <value>EEditFlag</value>
        ''' <returns>EEditFlag</returns>
        ''' <remarks></remarks>
        Public Property EditFlag() As CEnumDefine.EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal value As CEnumDefine.EEditFlag)
                myEditFlag = value
            End Set
        End Property

        ''' <summary>
        ''' 同期間隔
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        ''' <remarks></remarks>
        Public Property SynchronizedServer() As String
            Get
                Return mySynchronizedServer
            End Get
            Set(ByVal value As String)
                mySynchronizedServer = value
            End Set
        End Property

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Index "1" and Entry "False" mean a new item gives IsEntryInfo False and
            ' IsDefault("1") True. SynchronizedServer goes through its property, which only stores
            ' the value.
            myIndex = "1"
            myEntry = "False"
            myServerGroupName = ""
            myServerSelect1 = ""
            myServerSelect2 = "0"
            myServerGroupConnectSetting = ServerGroupConnectSetting_RoundRobinEnable
            myServerReconnectSetting = New CServerReconnectSetting
            SynchronizedServer = "0"
            myEditFlag = CEnumDefine.EEditFlag.NotRegistered
        End Sub

        ''' <summary>
        '''  コピー
        ''' </summary>
        ''' <returns>コピーしたデータ</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSimpleServerGroupInfo
            ' Strings are assigned directly and the reconnect setting goes through
            ' CServerReconnectSetting.Copy, so the copy gets its own reconnect object; EditFlag is
            ' copied as well.
            Dim objInfo As New CSimpleServerGroupInfo
            With objInfo
                .Index = Index
                .Entry = Entry
                .ServerGroupName = ServerGroupName
                .ServerSelect1 = ServerSelect1
                .ServerSelect2 = ServerSelect2
                .ServerGroupConnectSetting = ServerGroupConnectSetting
                .ServerReconnectSetting = ServerReconnectSetting.Copy
                .SynchronizedServer = SynchronizedServer
                .EditFlag = EditFlag
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">比較データ</param>
        ''' <returns>True：値が等しい、False：値が等しくない</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSimpleServerGroupInfo) As Boolean
            ' objInfo must not be Nothing, and neither may this instance's strings or reconnect
            ' setting, since their Equals is called directly.
            With objInfo
                If Not Index.Equals(.Index) Then
                    Return False
                End If
                ' Entry is the only field compared case-insensitively, so "true" equals "True",
                ' matching how CBool reads both. objInfo.Entry must also be non-Nothing because
                ' ToUpper is called on it.
                If Not Entry.ToUpper.Equals(.Entry.ToUpper) Then
                    Return False
                End If
                If Not ServerGroupName.Equals(.ServerGroupName) Then
                    Return False
                End If
                If Not ServerSelect1.Equals(.ServerSelect1) Then
                    Return False
                End If
                If Not ServerSelect2.Equals(.ServerSelect2) Then
                    Return False
                End If
                If Not ServerGroupConnectSetting.Equals(.ServerGroupConnectSetting) Then
                    Return False
                End If
                ' Delegates to CServerReconnectSetting.Equals, where IntervalTime only counts in
                ' Interval mode.
                If Not ServerReconnectSetting.Equals(.ServerReconnectSetting) Then
                    Return False
                End If
                If Not SynchronizedServer.Equals(.SynchronizedServer) Then
                    Return False
                End If
            End With

            Return True
        End Function


        ''' <summary>
        ''' プロパティ.使用が”True”かどうかを返す
        ''' </summary>
        ''' <value></value>
        ''' <returns>True:”True”と同じ
        ''' False:”True”以外</returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEntryInfo() As Boolean
            Get
                ' CBool accepts "True"/"False" in any case and numeric text, such as "0" for False
                ' and "1" for True. Other text makes it throw InvalidCastException.
                Return CBool(myEntry)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr of a Boolean gives "True" or "False", the same spelling as the
                ' constructor's default.
                myEntry = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' 存在しているかを返す
        ''' </summary>
        ''' <returns>True：存在している、False：存在していない</returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean
            ' Modified, Appended and Registered count as present. Deleted and every other flag,
            ' including NotRegistered and the two error flags, give False.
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
        ''' 編集済みの場合、True:編集済み、False:編集済みではない
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' Deleted counts as an edit here, together with Modified and Appended.
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' エラー状態かをチェックする
        ''' </summary>
        ''' <returns>True:エラー、False:エラーでない</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.OnError, CEnumDefine.EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 削除されているかを返す
        ''' </summary>
        ''' <returns>True:削除、False:削除でない</returns>
        ''' <remarks></remarks>
        Public Function IsDeleted() As Boolean
            Select Case myEditFlag
                Case CEnumDefine.EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' 登録されているかを返す
        ''' </summary>
        ''' <returns>True：登録されている、False：登録されていない</returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            ' True for present items and for items in an error state, so an item with an error
            ' counts as existing although IsEntry is False. Or evaluates both calls, which only
            ' read the flag.
            Return IsEntry() Or IsError()
        End Function

        ''' <summary>
        ''' デフォルト情報かを返す
        ''' </summary>
        ''' <param name="strDefaultNo">デフォルト番号</param>
        ''' <returns>True：デフォルト情報、False：デフォルト情報でない</returns>
        ''' <remarks></remarks>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            ' Both sides are compared as numbers, so Index "01" matches default "1", and
            ' non-numeric text on either side gives False instead of an exception.
            If Not IsNumeric(myIndex) Then
                Return False
            End If

            If Not IsNumeric(strDefaultNo) Then
                Return False
            End If

            ' A number beyond Integer range on either side makes CInt throw OverflowException.
            If CInt(myIndex) = CInt(strDefaultNo) Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' ラウンドロビンの値を返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetServerGroupConnectSettingType() As CEnumDefine.ServerGroupConnectSettingType
            ' result is never assigned, so any text other than the two constants, Nothing
            ' included, returns the enum's default zero value.
            Dim result As CEnumDefine.ServerGroupConnectSettingType

            Select Case myServerGroupConnectSetting
                Case ServerGroupConnectSetting_RoundRobinEnable
                    Return CEnumDefine.ServerGroupConnectSettingType.RoundRobinEnable
                Case ServerGroupConnectSetting_RoundRobinDisable
                    Return CEnumDefine.ServerGroupConnectSettingType.RoundRobinDisable
            End Select

            Return result
        End Function

        ''' <summary>
        ''' デフォルト情報を設定する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
            ' Resets every field to the constructor's default except Index and EditFlag, so the
            ' item keeps its slot number and edit state. The reconnect setting is replaced by a
            ' new object rather than reset in place.
            myEntry = "False"
            myServerGroupName = ""
            myServerSelect1 = ""
            myServerSelect2 = "0"
            myServerGroupConnectSetting = ServerGroupConnectSetting_RoundRobinEnable
            myServerReconnectSetting = New CServerReconnectSetting
            mySynchronizedServer = "0"
        End Sub

    End Class

    ''' <summary>
    ''' SimpleServerGroupInfoの複数設定
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="SimpleServerGroupInfoList")> _
    Public Class CSimpleServerGroupInfoList
        Inherits CollectionBase

        ''' <summary>
        ''' インデックス
        ''' </summary>
        ''' <value>CSimpleServerGroupInfo</value>
        ''' <returns>CSimpleServerGroupInfo</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CSimpleServerGroupInfo
            Get
                ' The cast is needed because CollectionBase.List stores Object; an index outside 0
                ' to Count-1 throws ArgumentOutOfRangeException.
                Return CType(Me.List(index), CSimpleServerGroupInfo)
            End Get
            Set(ByVal value As CSimpleServerGroupInfo)
                Me.List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' アイテム追加
        ''' </summary>
        ''' <param name="value">SimpleServerGroupInfo情報</param>
        ''' <returns>List.Addの結果</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CSimpleServerGroupInfo) As Integer
            ' Returns the position of the added item; CollectionBase rejects Nothing with
            ' ArgumentNullException.
            Return Me.List.Add(value)
        End Function

        ''' <summary>
        ''' インデックスを返す
        ''' </summary>
        ''' <param name="value">SimpleServerGroupInfo情報</param>
        ''' <returns>List.IndexOfの結果</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CSimpleServerGroupInfo) As Integer
            ' IndexOf, Contains and Remove match by Object.Equals, which CSimpleServerGroupInfo
            ' only overloads and does not override. They therefore find the same instance, not an
            ' equal copy, and IndexOf gives -1 when the item is absent.
            Return Me.List.IndexOf(value)
        End Function

        ''' <summary>
        ''' アイテム挿入
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <param name="value">SimpleServerGroupInfo情報</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CSimpleServerGroupInfo)
            Me.List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' アイテム削除
        ''' </summary>
        ''' <param name="value">SimpleServerGroupInfo情報</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CSimpleServerGroupInfo)
            ' CollectionBase throws ArgumentException when the item is not in the list.
            Me.List.Remove(value)
        End Sub

        ''' <summary>
        ''' アイテム存在
        ''' </summary>
        ''' <param name="value">SimpleServerGroupInfo情報</param>
        ''' <returns>List.Contains</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CSimpleServerGroupInfo) As Boolean
            Return Me.List.Contains(value)
        End Function

        ''' <summary>
        '''  コピー
        ''' </summary>
        ''' <returns>コピーしたデータ</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSimpleServerGroupInfoList
            ' Each item is copied through CSimpleServerGroupInfo.Copy in the same order, so an
            ' empty list gives an empty copy.
            Dim objInfo As New CSimpleServerGroupInfoList
            Dim i As Integer
            For i = 0 To Count - 1
                objInfo.Add(Item(i).Copy)
            Next i
            Return objInfo
        End Function

        ''' <summary>
        ''' 等しいかを返す
        ''' </summary>
        ''' <param name="objInfo">比較データ</param>
        ''' <returns>True：等しい、False：等しくない</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CSimpleServerGroupInfoList) As Boolean
            ' Nothing or a different count gives False. Otherwise items are compared pairwise by
            ' position, so the same items in another order are not equal.
            If objInfo Is Nothing Then
                Return False
            End If
            If Not objInfo.Count = Count Then
                Return False
            End If
            Dim i As Integer
            For i = 0 To Count - 1
                ' objInfo's item is the receiver, so a Nothing item there throws. The item
                ' comparison ignores EditFlag.
                If Not objInfo.Item(i).Equals(Item(i)) Then
                    Return False
                End If
            Next i
            Return True
        End Function

        ''' <summary>
        ''' エラーが含まれる
        ''' </summary>
        ''' <returns>True：含まれている、False：含まれていない</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            ' True as soon as any item has an error flag; an empty list gives False.
            For i As Integer = 0 To Count - 1
                If Item(i).IsError Then
                    Return True
                End If
            Next

            Return False
        End Function

        ''' <summary>
        ''' 編集済が含まれる
        ''' </summary>
        ''' <returns>True：含まれている、False：含まれていない</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            ' True as soon as any item is Modified, Appended or Deleted; an empty list gives
            ' False.
            For i As Integer = 0 To Count - 1
                If Item(i).IsEdited Then
                    Return True
                End If
            Next

            Return False
        End Function
    End Class

End Namespace
