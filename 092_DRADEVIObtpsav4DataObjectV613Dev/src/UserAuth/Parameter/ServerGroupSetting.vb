Imports System
Imports System.Collections
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine

Namespace UserAuth.Parameter

    ''' <summary>
    ''' Implements the ServerGroupSetting 
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="ServerGroupSetting")> _
    Public Class CServerGroupSetting

        Private myDefaultServerGroup As String = "0"
        Private myServerGroupInfoList As CServerGroupInfoList = New CServerGroupInfoList()
        Private myAuthenticationServerInfoList As CAuthenticationServerInfoList = New CAuthenticationServerInfoList()
        Private myEnable As String = FUNC_STAUS_OFF
        Private myIccServerGroupInfoList As CIccServerGroupInfoList = New CIccServerGroupInfoList()
        Private myIccServerGroupServerInfoList As CIccServerGroupServerInfoList = New CIccServerGroupServerInfoList()
        Private mySimpleServerGroupInfoList As CSimpleServerGroupInfoList = New CSimpleServerGroupInfoList()
        Private mySimpleServerGroupServerInfoList As CSimpleServerGroupServerInfoList = New CSimpleServerGroupServerInfoList()

        Const FUNC_STAUS_ON As String = "On"
        Const FUNC_STAUS_OFF As String = "Off"

        ''' <summary>
        ''' Default server group
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property DefaultServerGroup() As String
            Get
                Return myDefaultServerGroup
            End Get
            Set(ByVal Value As String)
                myDefaultServerGroup = Value
            End Set
        End Property

        ''' <summary>
        '''  Server group information list
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property ServerGroupInfoList() As CServerGroupInfoList
            Get
                Return myServerGroupInfoList
            End Get
            Set(ByVal Value As CServerGroupInfoList)
                myServerGroupInfoList = Value
            End Set
        End Property

        ''' <summary>
        ''' Authentication server information list
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property AuthenticationServerInfoList() As CAuthenticationServerInfoList
            Get
                Return myAuthenticationServerInfoList
            End Get
            Set(ByVal Value As CAuthenticationServerInfoList)
                myAuthenticationServerInfoList = Value
            End Set
        End Property

        ''' <summary>
        ''' User authentication function
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Icc Server group information list
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property IccServerGroupInfoList() As CIccServerGroupInfoList
            Get
                Return myIccServerGroupInfoList
            End Get
            Set(ByVal Value As CIccServerGroupInfoList)
                myIccServerGroupInfoList = Value
            End Set
        End Property

        ''' <summary>
        ''' Icc Server group server information list
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property IccServerGroupServerInfoList() As CIccServerGroupServerInfoList
            Get
                Return myIccServerGroupServerInfoList
            End Get
            Set(ByVal Value As CIccServerGroupServerInfoList)
                myIccServerGroupServerInfoList = Value
            End Set
        End Property

        ''' <summary>
        ''' simple server group information list
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property SimpleServerGroupInfoList() As CSimpleServerGroupInfoList
            Get
                Return mySimpleServerGroupInfoList
            End Get
            Set(ByVal Value As CSimpleServerGroupInfoList)
                mySimpleServerGroupInfoList = Value
            End Set
        End Property

        ''' <summary>
        ''' simple Server group server information list
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property SimpleServerGroupServerInfoList() As CSimpleServerGroupServerInfoList
            Get
                Return mySimpleServerGroupServerInfoList
            End Get
            Set(ByVal Value As CSimpleServerGroupServerInfoList)
                mySimpleServerGroupServerInfoList = Value
            End Set
        End Property

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Object compare
        ''' </summary>
        ''' <param name="objInfo ">[IN]Object information to compare with this object</param>
        ''' <returns>Comparison result</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CServerGroupSetting) As Boolean
            With objInfo
                If DefaultServerGroup.Equals(.DefaultServerGroup) = False Then
                    Return False
                End If

                If ServerGroupInfoList.Equals(.ServerGroupInfoList) = False Then
                    Return False
                End If

                If AuthenticationServerInfoList.Equals(.AuthenticationServerInfoList) = False Then
                    Return False
                End If

                If Enable.Equals(.Enable) = False Then
                    Return False
                End If

                If IccServerGroupInfoList.Equals(.IccServerGroupInfoList) = False Then
                    Return False
                End If

                If IccServerGroupServerInfoList.Equals(.IccServerGroupServerInfoList) = False Then
                    Return False
                End If

                If SimpleServerGroupInfoList.Equals(.SimpleServerGroupInfoList) = False Then
                    Return False
                End If

                If SimpleServerGroupServerInfoList.Equals(.SimpleServerGroupServerInfoList) = False Then
                    Return False
                End If

            End With

            Return True
        End Function

        ''' <summary>
        ''' method for obtaining the table number of the default
        ''' </summary>
        ''' <returns>The table number of the default</returns>
        ''' <remarks></remarks>
        Public Function DefaultServerGroupNumber() As Integer
            If IsNumeric(myDefaultServerGroup) = False Then
                Return 0
            End If
            Return CInt(myDefaultServerGroup)
        End Function

        ''' <summary>
        ''' Server group modified flag
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property DefaultServerModifyFlag() As Boolean = False

#Region "EditFlag"

        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered
        ''' <summary>
        ''' Information of edit status
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' Method for discriminating whether it is error information
        ''' </summary>
        ''' <returns>　Error information: True　Normal information: False</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Is the information edited
        ''' </summary>
        ''' <returns>　Edited information: True　Not edited information: False</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Modified
                    Return True
                Case Else
                    Return False
            End Select

        End Function

#End Region

        ''' <summary>
        ''' Enable property
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                If myEnable = FUNC_STAUS_OFF Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myEnable = FUNC_STAUS_ON
                Else
                    myEnable = FUNC_STAUS_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Method for generating a copy of itself.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CServerGroupSetting
            Dim cpy As New CServerGroupSetting
            With cpy
                .DefaultServerGroup = DefaultServerGroup
                .ServerGroupInfoList = ServerGroupInfoList.Copy
                .AuthenticationServerInfoList = AuthenticationServerInfoList.Copy
                .Enable = Enable
                .EditFlag = EditFlag
                .IccServerGroupInfoList = IccServerGroupInfoList.Copy()
                .IccServerGroupServerInfoList = IccServerGroupServerInfoList.Copy()
                .SimpleServerGroupInfoList = SimpleServerGroupInfoList.Copy()
                .SimpleServerGroupServerInfoList = SimpleServerGroupServerInfoList.Copy()

            End With
            Return cpy
        End Function

    End Class

    ''' <summary>
    ''' Implements the ServerReconnectSetting 
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="ServerReconnectSetting")> _
    Public Class CServerReconnectSetting
        Private myServerReconnect As String = ServerReconnect_NonInterval
        Private myIntervalTime As String = "30"

        ''' <summary>
        ''' Non interval server connection
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ServerReconnect_NonInterval As String = "NonInterval"

        ''' <summary>
        ''' Server connection setting options
        ''' Server connection per certain day
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ServerReconnect_Interval As String = "Interval"


        ''' <summary>
        ''' Server connection
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property ServerReconnect() As String
            Get
                Return myServerReconnect
            End Get
            Set(ByVal Value As String)
                myServerReconnect = Value
            End Set
        End Property

        ''' <summary>
        ''' Automatic reconnection time interval
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property IntervalTime() As String
            Get
                Return myIntervalTime
            End Get
            Set(ByVal Value As String)
                myIntervalTime = Value
            End Set
        End Property

        Public Sub New()

        End Sub

        Public Function Copy() As CServerReconnectSetting
            Dim cpy As New CServerReconnectSetting
            With cpy
                .ServerReconnect = ServerReconnect
                .IntervalTime = IntervalTime
            End With
            Return cpy
        End Function

        ''' <summary>
        ''' Object compare
        ''' </summary>
        ''' <param name="objInfo ">[IN]Object information to compare with this object</param>
        ''' <returns>Comparison result</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CServerReconnectSetting) As Boolean
            With objInfo

                If myServerReconnect.Equals(.ServerReconnect) = False Then
                    Return False
                End If

                If myServerReconnect.ToUpper.Equals(ServerReconnect_Interval.ToUpper()) = True Then
                    If myIntervalTime.Equals(.IntervalTime) = False Then
                        Return False
                    End If
                End If

            End With
            Return True
        End Function

        ''' <summary>
        ''' CServerReconnectSetting：ServerReconnect
        ''' </summary>
        ''' <value>　ServerReconnect: True /　Non interval server connection: False(Initial value)</value>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsServerReconnect() As Boolean
            Get
                If myServerReconnect IsNot Nothing AndAlso myServerReconnect.Length > 0 Then
                    If myServerReconnect.ToUpper.Equals(ServerReconnect_Interval.ToUpper()) = True Then
                        Return True
                    End If
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myServerReconnect = ServerReconnect_Interval
                Else
                    myServerReconnect = ServerReconnect_NonInterval
                End If
            End Set
        End Property

        ''' <summary>
        ''' Server connection property
        ''' CServerReconnectSetting：IntervalTime
        ''' </summary>
        ''' <value>　Server connection: True(Initial value)　Server connection per certain day: False</value>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsServerLogin() As Boolean
            Get
                If myServerReconnect IsNot Nothing AndAlso myServerReconnect.Length > 0 Then
                    If myServerReconnect.ToUpper.Equals(ServerReconnect_NonInterval.ToUpper()) = True Then
                        Return True
                    End If
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myServerReconnect = ServerReconnect_NonInterval
                Else
                    myServerReconnect = ServerReconnect_Interval
                End If
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Implements the ServerSetting 
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="ServerSetting")> _
    Public Class CServerSetting
        Private myServerType As String = ""
        Private myActiveDirectoryDomain As String = ""
        Private myNtlmDomain As String = ""
        Private myNdsTree As String = ""
        Private myNdsContext As String = ""
        Private myAuthenticationWithPassword As String = AuthenticationWithPassword_Input
        Private myServerReconnectSetting As New CServerReconnectSetting
        Private myFunctionLimit As New CFunctionLimit
        Private myDefaultActiveDirectoryDomain As String = "1"
        Private myActiveDirectoryDomainInfoList As New CActiveDirectoryDomainInfoList
        Private myActiveDirectoryTicket As New CActiveDirectoryTicket
        Private mySearchAttributeAuthPermission As String = COMMON_OFF

        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Ntlm
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ServerType_Ntlm As String = "Ntlm"

        ''' <summary>
        ''' Active Directory
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ServerType_ActiveDirectory As String = "ActiveDirectory"

        ''' <summary>
        ''' Input the password to be authenticated
        ''' </summary>
        ''' <remarks></remarks>
        Public Const AuthenticationWithPassword_Input As String = "Input"

        ''' <summary>
        ''' Authentication with the password registered to the authentication server locks
        ''' </summary>
        ''' <remarks></remarks>
        Public Const AuthenticationWithPassword_UserAuthentication As String = "UserAuthentication"

        ''' <summary>
        ''' Authentication with the password registered to the authentication server(dynamic)
        ''' </summary>
        ''' <remarks></remarks>
        Public Const AuthenticationWithPassword_DynamicAuthentication As String = "DynamicAuthentication"


        ''' <summary>
        ''' Authentication server type setting
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property ServerType() As String
            Get
                Return myServerType
            End Get
            Set(ByVal Value As String)
                myServerType = Value
            End Set
        End Property

        ''' <summary>
        ''' Active directory domain
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property ActiveDirectoryDomain() As String
            Get
                Return myActiveDirectoryDomain
            End Get
            Set(ByVal Value As String)
                myActiveDirectoryDomain = Value
            End Set
        End Property

        ''' <summary>
        ''' NTLM domain
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property NtlmDomain() As String
            Get
                Return myNtlmDomain
            End Get
            Set(ByVal Value As String)
                myNtlmDomain = Value
            End Set
        End Property

        ''' <summary>
        ''' Ndstree
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property NdsTree() As String
            Get
                Return myNdsTree
            End Get
            Set(ByVal Value As String)
                myNdsTree = Value
            End Set
        End Property

        ''' <summary>
        ''' Ndscontext
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property NdsContext() As String
            Get
                Return myNdsContext
            End Get
            Set(ByVal Value As String)
                myNdsContext = Value
            End Set
        End Property

        ''' <summary>
        ''' Authentication of password
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property AuthenticationWithPassword() As String
            Get
                Return myAuthenticationWithPassword
            End Get
            Set(ByVal Value As String)
                myAuthenticationWithPassword = Value
            End Set
        End Property

        ''' <summary>
        ''' Server connection setting class
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property ServerReconnectSetting() As CServerReconnectSetting
            Get
                Return myServerReconnectSetting
            End Get
            Set(ByVal Value As CServerReconnectSetting)
                myServerReconnectSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' Restriction of users to the functions of class 
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property FunctionLimit() As CFunctionLimit
            Get
                Return myFunctionLimit
            End Get
            Set(ByVal Value As CFunctionLimit)
                myFunctionLimit = Value
            End Set
        End Property

        ''' <summary>
        ''' Default active directory domain
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property DefaultActiveDirectoryDomain() As String
            Get
                Return myDefaultActiveDirectoryDomain
            End Get
            Set(ByVal Value As String)
                myDefaultActiveDirectoryDomain = Value
            End Set
        End Property

        ''' <summary>
        ''' Active directory domain information list
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property ActiveDirectoryDomainInfoList() As CActiveDirectoryDomainInfoList
            Get
                Return myActiveDirectoryDomainInfoList
            End Get
            Set(ByVal Value As CActiveDirectoryDomainInfoList)
                myActiveDirectoryDomainInfoList = Value
            End Set
        End Property

        ''' <summary>
        ''' Active directory ticket class 
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property ActiveDirectoryTicket() As CActiveDirectoryTicket
            Get
                Return myActiveDirectoryTicket
            End Get
            Set(ByVal Value As CActiveDirectoryTicket)
                myActiveDirectoryTicket = Value
            End Set
        End Property

        ''' <summary>
        ''' Attribute search authentication permission
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property SearchAttributeAuthPermission() As String
            Get
                Return mySearchAttributeAuthPermission
            End Get
            Set(ByVal Value As String)
                mySearchAttributeAuthPermission = Value
            End Set
        End Property


        ''' <summary>
        ''' Authentication server information list
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property AuthenticationServerInfoList() As New CAuthenticationServerInfoList

        ''' <summary>
        ''' Server group modified flag
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property DefaultServerModifyFlag() As Boolean = False

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Object compare
        ''' </summary>
        ''' <param name="objInfo ">[IN]Object information to compare with this object</param>
        ''' <returns>Comparison result</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CServerSetting) As Boolean
            With objInfo

                If myServerType.Equals(.ServerType) = False Then
                    Return False
                End If
                If myActiveDirectoryDomain.Equals(.ActiveDirectoryDomain) = False Then
                    Return False
                End If
                If myNtlmDomain.Equals(.NtlmDomain) = False Then
                    Return False
                End If
                If myNdsTree.Equals(.NdsTree) = False Then
                    Return False
                End If
                If myNdsContext.Equals(.NdsContext) = False Then
                    Return False
                End If
                If myAuthenticationWithPassword.Equals(.AuthenticationWithPassword) = False Then
                    Return False
                End If
                If myDefaultActiveDirectoryDomain.Equals(.DefaultActiveDirectoryDomain) = False Then
                    Return False
                End If
                If myActiveDirectoryDomainInfoList.Equals(.ActiveDirectoryDomainInfoList) = False Then
                    Return False
                End If
                If myServerReconnectSetting.Equals(.ServerReconnectSetting) = False Then
                    Return False
                End If

                If myFunctionLimit.Equals(.FunctionLimit) = False Then
                    Return False
                End If


                If myActiveDirectoryTicket.Equals(.ActiveDirectoryTicket) = False Then
                    Return False
                End If

                If mySearchAttributeAuthPermission.Equals(.SearchAttributeAuthPermission) = False Then
                    Return False
                End If

                If AuthenticationServerInfoList.Equals(.AuthenticationServerInfoList) = False Then
                    Return False
                End If

            End With
            Return True
        End Function

        ''' <summary>
        ''' Method for obtaining the domain name of the default
        ''' </summary>
        ''' <returns>The domain name of the default Can not get the default domain name=NULL character</returns>
        ''' <remarks></remarks>
        Public Function DefaultActiveDirectoryDomainInfo() As String
            Dim strDefaultDomainName As String = ""

            If IsNumeric(myDefaultActiveDirectoryDomain) = True Then
                Dim iIndex As Integer = CInt(myDefaultActiveDirectoryDomain) - 1
                If iIndex > -1 AndAlso iIndex < myActiveDirectoryDomainInfoList.Count Then
                    'default active directory domain
                    strDefaultDomainName = myActiveDirectoryDomainInfoList(iIndex).ActiveDirectoryDomain
                End If
            End If

            Return strDefaultDomainName
        End Function

        ''' <summary>
        ''' Enable/Disable search attribute auth permission
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsSearchAttributeAuthPermission() As Boolean
            Get
                If mySearchAttributeAuthPermission Is Nothing OrElse mySearchAttributeAuthPermission.Length = 0 Then
                    mySearchAttributeAuthPermission = COMMON_OFF
                End If
                If mySearchAttributeAuthPermission.ToUpper.Equals(COMMON_ON.ToUpper()) = True Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    mySearchAttributeAuthPermission = COMMON_ON
                Else
                    mySearchAttributeAuthPermission = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Method for generating a copy of itself.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CServerSetting
            Dim cpy As New CServerSetting
            With cpy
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
                .ActiveDirectoryTicket = ActiveDirectoryTicket.Copy
                .SearchAttributeAuthPermission = SearchAttributeAuthPermission
                .AuthenticationServerInfoList = AuthenticationServerInfoList.Copy
            End With
            Return cpy
        End Function

    End Class

    ''' <summary>
    ''' Implements the SimpleServerGroupInfo 
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="SimpleServerGroupInfo")> _
    Public Class CSimpleServerGroupInfo

        Private myIndex As String = "1"
        Private myEntry As String = "False"
        Private myServerGroupName As String = ""
        Private myServerSelect1 As String = ""
        Private myServerSelect2 As String = "0"
        Private myServerGroupConnectSetting As String = ServerGroupConnectSetting_RoundRobinEnable
        Private myServerReconnectSetting As New CServerReconnectSetting
        Private mySynchronizedServer As String = "0"
        Private myEditFlag As EEditFlag = EEditFlag.NotRegistered


        ''' <summary>
        ''' RoundRobin enable
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ServerGroupConnectSetting_RoundRobinEnable As String = "RoundRobinEnable"

        ''' <summary>
        ''' RoundRobin disable
        ''' </summary>
        ''' <remarks></remarks>
        Public Const ServerGroupConnectSetting_RoundRobinDisable As String = "RoundRobinDisable"


        ''' <summary>
        ''' Table number
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property Index() As String
            Get
                Return myIndex
            End Get
            Set(ByVal Value As String)
                myIndex = Value
            End Set
        End Property

        ''' <summary>
        ''' Entry state
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property Entry() As String
            Get
                Return myEntry
            End Get
            Set(ByVal Value As String)
                myEntry = Value
            End Set
        End Property

        ''' <summary>
        ''' Server group name
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property ServerGroupName() As String
            Get
                Return myServerGroupName
            End Get
            Set(ByVal Value As String)
                myServerGroupName = Value
            End Set
        End Property

        ''' <summary>
        ''' Simple Server selection 1(Select the first server)
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property ServerSelect1() As String
            Get
                Return myServerSelect1
            End Get
            Set(ByVal Value As String)
                myServerSelect1 = Value
            End Set
        End Property

        ''' <summary>
        ''' Simple Server selection 2(Select the second server)
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property ServerSelect2() As String
            Get
                Return myServerSelect2
            End Get
            Set(ByVal Value As String)
                myServerSelect2 = Value
            End Set
        End Property

        ''' <summary>
        ''' Simple servers group connect setting
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property ServerGroupConnectSetting() As String
            Get
                Return myServerGroupConnectSetting
            End Get
            Set(ByVal Value As String)
                myServerGroupConnectSetting = Value
            End Set
        End Property

        ''' <summary>
        ''' Simple servers group server connect setting
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property ServerReconnectSetting() As CServerReconnectSetting
            Get
                Return myServerReconnectSetting
            End Get
            Set(ByVal Value As CServerReconnectSetting)
                myServerReconnectSetting = Value
            End Set
        End Property
        ''' <summary>
        ''' Information of edit status
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property EditFlag() As EEditFlag
            Get
                Return myEditFlag
            End Get
            Set(ByVal Value As EEditFlag)
                myEditFlag = Value
            End Set
        End Property

        ''' <summary>
        ''' Synchronized Server index to entry click
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property SynchronizedServer() As String
            Get
                Return mySynchronizedServer
            End Get
            Set(ByVal Value As String)
                mySynchronizedServer = Value
            End Set
        End Property

        Public Sub New()
        End Sub

#Region "Compare&Equals"

        ''' <summary>
        ''' Method for generating a copy of itself.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSimpleServerGroupInfo
            Dim cpy As New CSimpleServerGroupInfo
            With cpy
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
            Return cpy
        End Function

        ''' <summary>
        ''' Object compare
        ''' </summary>
        ''' <param name="objInfo ">[IN]Object information to compare with this object</param>
        ''' <returns>Comparison result</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSimpleServerGroupInfo) As Boolean
            With objInfo

                If Index.Equals(.Index) = False Then
                    Return False
                End If

                If Entry.ToUpper.Equals(.Entry.ToUpper) = False Then
                    Return False
                End If

                If ServerGroupName.Equals(.ServerGroupName) = False Then
                    Return False
                End If

                If ServerSelect1.Equals(.ServerSelect1) = False Then
                    Return False
                End If

                If ServerSelect2.Equals(.ServerSelect2) = False Then
                    Return False
                End If

                If ServerGroupConnectSetting.Equals(.ServerGroupConnectSetting) = False Then
                    Return False
                End If

                If ServerReconnectSetting.Equals(.ServerReconnectSetting) = False Then
                    Return False
                End If

                If SynchronizedServer.Equals(.SynchronizedServer) = False Then
                    Return False
                End If

            End With

            Return True
        End Function

#End Region

#Region "EditFlag"
        ''' <summary>
        ''' CSimpleServerGroupInfo：EntryInfo
        ''' </summary>
        ''' <value>Entered:True / Not entered:False</value>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEntryInfo() As Boolean
            Get
                Return CBool(myEntry)
            End Get
            Set(ByVal Value As Boolean)
                myEntry = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' Method for discriminating whether it is an entry information
        ''' </summary>
        ''' <returns>True:Entry information   False:Not entry information</returns>
        ''' <remarks></remarks>
        Public Function IsEntry() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Registered, EEditFlag.Appended
                    Return True
                Case EEditFlag.Deleted
            End Select
            Return False
        End Function

        ''' <summary>
        ''' Is the information edited
        ''' </summary>
        ''' <returns>　Edited information: True　Not edited information: False</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Modified, EEditFlag.Appended, EEditFlag.Deleted
                    Return True
                Case Else
                    Return False
            End Select

        End Function

        ''' <summary>
        ''' Method for discriminating whether it is error information
        ''' </summary>
        ''' <returns>True:Error information   False:Not error information</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            Select Case myEditFlag
                Case EEditFlag.OnError, EEditFlag.OnErrorDuplicate
                    Return True
                Case Else
                    Return False
            End Select
        End Function

        ''' <summary>
        ''' Method for discriminating whether it is deleted information
        ''' </summary>
        ''' <returns>　True:Deleted information    False:Not deleted information</returns>
        ''' <remarks></remarks>
        Public Function IsDeleted() As Boolean
            Select Case myEditFlag
                Case EEditFlag.Deleted
                    Return True
            End Select
            Return False
        End Function

        ''' <summary>
        ''' Avoid the one that was set once to a non-existent information
        ''' </summary>
        ''' <returns>　The setting exists:True  Non existent:Order got running out of range</returns>
        ''' <remarks></remarks>
        Public Function IsExist() As Boolean
            If IsEntry() = True Or IsError() = True Then
                Return True
            End If
            Return False
        End Function

#End Region

#Region "Default"
        ''' <summary>
        ''' Default method
        ''' </summary>
        ''' <param name="strDefaultNo">The value of default</param>
        ''' <returns>Default: True　Not default: False</returns>
        ''' <remarks></remarks>
        Public Function IsDefault(ByVal strDefaultNo As String) As Boolean
            If IsNumeric(myIndex) = False Then
                Return False
            End If
            If IsNumeric(strDefaultNo) = False Then
                Return False
            End If
            If CInt(myIndex) = CInt(strDefaultNo) Then
                Return True
            End If
            Return False
        End Function


#End Region

        ''' <summary>
        ''' RoundRobin setting check method
        ''' </summary>
        ''' <returns>RoundRobin setting value  "RoundRobinEnable"、"RoundRobinDisable"</returns>
        ''' <remarks></remarks>
        Public Function GetServerGroupConnectSettingType() As ServerGroupConnectSettingType
            Select Case myServerGroupConnectSetting
                Case ServerGroupConnectSetting_RoundRobinEnable
                    Return ServerGroupConnectSettingType.RoundRobinEnable
                Case ServerGroupConnectSetting_RoundRobinDisable
                    Return ServerGroupConnectSettingType.RoundRobinDisable
            End Select
        End Function

        ''' <summary>
        ''' Method for bringing the state close to the default value
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SetDefault()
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
    ''' Implements the SimpleServerGroupInfoList 
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="SimpleServerGroupInfoList")> _
    Public Class CSimpleServerGroupInfoList
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As CSimpleServerGroupInfo
            Get
                Return CType(List.Item(index), CSimpleServerGroupInfo)
            End Get
            Set(ByVal Value As CSimpleServerGroupInfo)
                List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CSimpleServerGroupInfo) As Integer
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CSimpleServerGroupInfo) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CSimpleServerGroupInfo)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CSimpleServerGroupInfo)
            List.Remove(value)
        End Sub

        Public Sub New()
        End Sub

        Public Function Contains(ByVal value As CSimpleServerGroupInfo) As Boolean
            Return (List.Contains(value))
        End Function

        ''' <summary>
        ''' Method for generating a copy of itself.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSimpleServerGroupInfoList
            Dim cpy As New CSimpleServerGroupInfoList
            For lIndex As Integer = 0 To Me.Count - 1
                cpy.Add(Me(lIndex).Copy())
            Next
            Return cpy
        End Function

        ''' <summary>
        ''' Object compare
        ''' </summary>
        ''' <param name="objInfo ">[IN]Object information to compare with this object</param>
        ''' <returns>Comparison result</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSimpleServerGroupInfoList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If

            For lIndex As Integer = 0 To Me.Count - 1
                If objInfo(lIndex).Equals(Me(lIndex)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

        ''' <summary>
        ''' Method for discriminating whether it is error information
        ''' </summary>
        ''' <returns>Error information: True　Normal information: False</returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean

            For lIndex As Integer = 0 To Me.Count - 1
                If Me(lIndex).IsError = True Then
                    Return True
                End If
            Next
            Return False

        End Function

        ''' <summary>
        ''' Is there any edited information
        ''' </summary>
        ''' <returns>True: Include edited information　False: Is not contained edited information</returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            For lIndex As Integer = 0 To Me.Count - 1
                If Me(lIndex).IsEdited() = True Then
                    Return True
                End If
            Next
            Return False
        End Function

    End Class

End Namespace
