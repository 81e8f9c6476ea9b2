' Holds one set of user-authentication settings as an XML-serializable object whose values are
' almost all kept as text, such as On/Off, Enable/Disable or True/False. The plain String
' properties are what XmlSerializer reads and writes. The XmlIgnore Boolean properties translate
' the same fields into flags for code, so both views share one store. The constructor gives every
' serialized field a default and creates the three nested settings objects, which Copy and Equals
' rely on being set. Copy builds a fresh instance and overwrites it field by field, and Equals
' walks the same set of serialized values.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter
    ''' <summary>
    ''' The XML type name is fixed as AuthMode, so renaming the class does not change the serialized
    ''' type name.
    ''' </summary>
    <XmlType("AuthMode")> _
    Public Class CAuthMode
#Region "Public Constant"
        ''' <summary>
        ''' The AuthType setter accepts any text; these are the named values, and the only one
        ''' tested in this class is Server, by IsAuthTypeServer.
        ''' </summary>
        Public Const AuthType_None As String = "None"
        Public Const AuthType_Server As String = "Server"
        Public Const AuthType_Device As String = "Device"
        Public Const AuthType_DeviceAndServer As String = "DeviceAndServer"
        Public Const AuthType_MiddleServer As String = "MiddleServer"
        Public Const AuthType_DeviceAndExtServer As String = "DeviceAndExtServer"

        ''' <summary>
        ''' The Boolean getters compare stored text against these constants, so changing a value
        ''' here changes which stored text reads as True.
        ''' </summary>
        Public Const DefaultAuthType_ExtentionServer As String = "ExtentionServer"
        Public Const PUDefaultLogin_Enable As String = "Enable"
        Public Const PUDefaultLogin_Disable As String = "Disable"
        ''' <summary>
        ''' These are the On/Off pair written by most Boolean setters below; most of their getters
        ''' treat anything other than exactly On as False, and IsEnable also accepts other casings.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
        ''' <summary>
        ''' This has the same text as the constructor's default for DefaultAuthType, which is
        ''' written there as a literal.
        ''' </summary>
        Public Const DefaultAuthType_Device As String = "Device"
        Public Const DefaultAuthType_Server As String = "Server"
#End Region

#Region "Members"
        ''' <summary>
        ''' This starts as empty text, so IsAuthTypeServer is False until a type is assigned.
        ''' </summary>
        Private myAuthType As String
        Private myMiddleServerUse As String
        Private myAuthCardIDAddition As String
        Private myCountRemoteManagement As String
        ''' <summary>
        ''' This holds True/False text rather than On/Off, because IsListOn reads it with CBool;
        ''' PublicUser and BoxAdmin use the same form.
        ''' </summary>
        Private myListOn As String
        Private myAssignedAuthUser As String
        Private myPublicUser As String
        Private myBoxAdmin As String
        Private myAuthenticationCash As String
        Private myOverWriteUserInfo As String
        Private myDefaultAuthType As String
        Private myServerSetting As CServerSetting
        Private myPublicUserDefaultLogin As String
        Private myEnableHomeAddress As String
        ''' <summary>
        ''' This starts as empty text, not Off. IsSendAddressLimit therefore reads False, yet the
        ''' raw value differs from an instance explicitly set to Off, and Equals treats the two as
        ''' different.
        ''' </summary>
        Private mySendAddressLimit As String
        Private myAuthCasheFunction As String
        ''' <summary>
        ''' CounterManagement and CounterLimit have no Boolean view in this class; both start as
        ''' Off.
        ''' </summary>
        Private myCounterManagement As String
        Private myCounterLimit As String
        ''' <summary>
        ''' Copied by Copy and compared by Equals.
        ''' </summary>
        Private myExtServerAllocation As String
        ''' <summary>
        ''' IsCashExpirationDateSetting keeps this as True/False text, not On/Off.
        ''' </summary>
        Private myCashExpirationDateSetting As String
        ''' <summary>
        ''' This is held as text with a default of 1; nothing in this class converts it to a number.
        ''' </summary>
        Private myCashExpirationDate As String
        Private myServerReconnectSetting As CServerReconnectSetting
        Private myServerDownLimitSetting As String
        Private myServerDownLimitSettingInfo As CServerDownLimitSettingInfo
        Private myClickInfoOverwrite As String


        ''' <summary>
        ''' Neither field has a String property or a constructor default, so XmlSerializer does not
        ''' write them and they start as Nothing. They change only through IsEnable and IsValidChk,
        ''' and Copy does not carry them into the new instance.
        ''' </summary>
        Private myEnable As String
        Private myValiChk As String
#End Region

#Region "Peoperites"
#Region "Serialize objects"
        ''' <summary>
        ''' The serialized accessors store whatever text they are given. The Boolean views below
        ''' interpret that text later, each in its own way.
        ''' </summary>
        Public Property AuthType() As String
            Get
                Return myAuthType
            End Get
            Set(ByVal value As String)
                myAuthType = value
            End Set
        End Property

        Public Property MiddleServerUse() As String
            Get
                Return myMiddleServerUse
            End Get
            Set(ByVal value As String)
                myMiddleServerUse = value
            End Set
        End Property

        Public Property AuthCardIDAddition() As String
            Get
                Return myAuthCardIDAddition
            End Get
            Set(ByVal value As String)
                myAuthCardIDAddition = value
            End Set
        End Property

        Public Property CountRemoteManagement() As String
            Get
                Return myCountRemoteManagement
            End Get
            Set(ByVal value As String)
                myCountRemoteManagement = value
            End Set
        End Property


        Public Property ListOn() As String
            Get
                Return myListOn
            End Get
            Set(ByVal value As String)
                myListOn = value
            End Set
        End Property

        Public Property AssignedAuthUser() As String
            Get
                Return myAssignedAuthUser
            End Get
            Set(ByVal value As String)
                myAssignedAuthUser = value
            End Set
        End Property
        ''' <summary>
        ''' ExtServerAllocation
        ''' </summary>
        ''' <value>The Ext server allocation.</value>
        ''' <returns>System.String.</returns>
        Public Property ExtServerAllocation() As String
            Get
                Return myExtServerAllocation
            End Get
            Set(ByVal value As String)
                myExtServerAllocation = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the public user.
        ''' </summary>
        ''' <value>The public user.</value>
        ''' <returns>System.String.</returns>
        Public Property PublicUser() As String
            Get
                Return myPublicUser
            End Get
            Set(ByVal value As String)
                myPublicUser = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the public user default login.
        ''' </summary>
        ''' <value>The public user default login.</value>
        ''' <returns>System.String.</returns>
        Public Property PublicUserDefaultLogin() As String
            Get
                Return myPublicUserDefaultLogin
            End Get
            Set(ByVal value As String)
                myPublicUserDefaultLogin = value
            End Set
        End Property

        ''' <summary>
        ''' Authentication Cashe Function.
        ''' </summary>
        ''' <value>The authentication cashe function.</value>
        ''' <returns>System.String.</returns>
        Public Property AuthCasheFunction() As String
            Get
                Return myAuthCasheFunction
            End Get
            Set(ByVal value As String)
                myAuthCasheFunction = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the counter management.
        ''' </summary>
        ''' <value>The counter management.</value>
        ''' <returns>System.String.</returns>
        Public Property CounterManagement() As String
            Get
                Return myCounterManagement
            End Get
            Set(ByVal value As String)
                myCounterManagement = value
            End Set
        End Property

        ''' <summary>
        ''' CounterLimit
        ''' </summary>
        ''' <value>The counterLimit.</value>
        ''' <returns>System.String.</returns>
        Public Property CounterLimit() As String
            Get
                Return myCounterLimit
            End Get
            Set(ByVal value As String)
                myCounterLimit = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the box admin.
        ''' </summary>
        ''' <value>The box admin.</value>
        ''' <returns>System.String.</returns>
        Public Property BoxAdmin() As String
            Get
                Return myBoxAdmin
            End Get
            Set(ByVal value As String)
                myBoxAdmin = value
            End Set
        End Property
        Public Property AuthenticationCash() As String
            Get
                Return myAuthenticationCash
            End Get
            Set(ByVal value As String)
                myAuthenticationCash = value
            End Set
        End Property


        ''' <summary>
        ''' Gets or sets the OverWrite User Information.
        ''' </summary>
        ''' <value>The OverWrite User Information.</value>
        ''' <returns>System.String.</returns>
        Public Property OverWriteUserInfo() As String
            Get
                Return myOverWriteUserInfo
            End Get
            Set(ByVal value As String)
                myOverWriteUserInfo = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the default auth server.
        ''' </summary>
        ''' <value>The default auth server.</value>
        ''' <returns>System.String.</returns>
        Public Property DefaultAuthType() As String
            Get
                Return myDefaultAuthType
            End Get
            Set(ByVal value As String)
                myDefaultAuthType = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the server setting.
        ''' </summary>
        ''' <value>The server setting.</value>
        ''' <returns>CServerSetting.</returns>
        Public Property ServerSetting() As CServerSetting
            Get
                Return myServerSetting
            End Get
            Set(ByVal value As CServerSetting)
                myServerSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the Enable Home Address.
        ''' </summary>
        ''' <value>The Enable Home Address.</value>
        ''' <returns>System.String.</returns>
        Public Property EnableHomeAddress() As String
            Get
                Return myEnableHomeAddress
            End Get
            Set(ByVal value As String)
                myEnableHomeAddress = value
            End Set
        End Property
        ''' <summary>
        ''' Gets or sets the Send Address Limit.
        ''' </summary>
        ''' <value>The Send Address Limit.</value>
        ''' <returns>System.String.</returns>
        Public Property SendAddressLimit() As String
            Get
                Return mySendAddressLimit
            End Get
            Set(ByVal value As String)
                mySendAddressLimit = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the use cash expiration date setting.
        ''' </summary>
        ''' <returns>true/false.</returns>
        Public Property CashExpirationDateSetting() As String
            Get
                Return myCashExpirationDateSetting
            End Get
            Set(ByVal value As String)
                myCashExpirationDateSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the cash expiration date.
        ''' </summary>
        ''' <returns>1-99.</returns>
        Public Property CashExpirationDate() As String
            Get
                Return myCashExpirationDate
            End Get
            Set(ByVal value As String)
                myCashExpirationDate = value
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

        Public Property ServerDownLimitSetting() As String
            Get
                Return myServerDownLimitSetting
            End Get
            Set(ByVal value As String)
                myServerDownLimitSetting = value
            End Set
        End Property

        Public Property ServerDownLimitSettingInfo() As CServerDownLimitSettingInfo
            Get
                Return myServerDownLimitSettingInfo
            End Get
            Set(ByVal value As CServerDownLimitSettingInfo)
                myServerDownLimitSettingInfo = value
            End Set
        End Property

        ''' <summary>
        ''' ClickInfoOverwriteSetting
        ''' </summary>
        ''' <value>The ClickInfoOverwrite.</value>
        ''' <returns>System.String.</returns>
        Public Property ClickInfoOverwrite() As String
            Get
                Return myClickInfoOverwrite
            End Get
            Set(ByVal value As String)
                myClickInfoOverwrite = value
            End Set
        End Property

#End Region

#Region "Not serialize objects"
        <XmlIgnore()> _
               Public Property IsListOn() As Boolean
            Get
                ' This reads the same text that the ListOn property serializes. Unlike the On/Off
                ' getters below, it writes nothing back.
                Return CBool(myListOn)
            End Get
            Set(ByVal value As Boolean)
                ' Assigning a Boolean to the String field stores True or False text, which is the
                ' form CBool reads back.
                myListOn = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets a value indicating whether this instance is public user.
        ''' </summary>
        ''' <value><c>true</c> if this instance is public user; otherwise, <c>false</c>.</value>
        <XmlIgnore()> _
        Public Property IsPublicUser() As Boolean
            Get
                Return CBool(myPublicUser)
            End Get
            Set(ByVal value As Boolean)
                myPublicUser = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets a value indicating whether this instance is box admin.
        ''' </summary>
        ''' <value><c>true</c> if this instance is box admin; otherwise, <c>false</c>.</value>
        <XmlIgnore()> _
        Public Property IsBoxAdmin() As Boolean
            Get
                Return CBool(myBoxAdmin)
            End Get
            Set(ByVal value As Boolean)
                myBoxAdmin = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsPublicUserDefaultLogin() As Boolean
            Get
                ' Anything other than exactly Enable, including Nothing, reads as False; the
                ' setter writes only Enable or Disable.
                If myPublicUserDefaultLogin = PUDefaultLogin_Enable Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myPublicUserDefaultLogin = PUDefaultLogin_Enable
                Else
                    myPublicUserDefaultLogin = PUDefaultLogin_Disable
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsEnableHomeAddress() As Boolean
            Get
                ' Nothing, empty text or any text other than On reads as False; no default is
                ' written back here.
                If myEnableHomeAddress = COMMON_ON Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myEnableHomeAddress = COMMON_ON
                Else
                    myEnableHomeAddress = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsSendAddressLimit() As Boolean
            Get
                If mySendAddressLimit = COMMON_ON Then Return True
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    ' This goes through the SendAddressLimit property rather than the field; with
                    ' the plain accessor above, the effect is the same.
                    Me.SendAddressLimit = COMMON_ON
                Else
                    Me.SendAddressLimit = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' MFPとExt Serverの中間に更にServerを置くかどうか
        ''' </summary>
        ''' <value><c>true</c> if this instance is middle server use; otherwise, <c>false</c>.</value>
        <XmlIgnore()> _
        Public Property IsMiddleServerUse() As Boolean
            Get
                ' Reading has a side effect: Nothing or empty text is rewritten to Off in the
                ' field. After this getter runs, MiddleServerUse returns Off, and an Equals
                ' against an instance still holding empty text changes its result. The write also
                ' keeps the .Equals call below from failing on Nothing.
                If String.IsNullOrEmpty(myMiddleServerUse) Then myMiddleServerUse = COMMON_OFF

                If myMiddleServerUse.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myMiddleServerUse = COMMON_ON
                Else
                    myMiddleServerUse = COMMON_OFF
                End If
            End Set
        End Property
        ''' <summary>
        ''' AuthCardIDAddition
        ''' </summary> 
        <XmlIgnore()> _
        Public Property IsAuthCardIDAddition() As Boolean
            Get
                ' This has the same write-back of Off as IsMiddleServerUse, so reading the flag
                ' changes what AuthCardIDAddition returns when it held Nothing or empty text.
                If String.IsNullOrEmpty(myAuthCardIDAddition) Then myAuthCardIDAddition = COMMON_OFF

                If myAuthCardIDAddition.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myAuthCardIDAddition = COMMON_ON
                Else
                    myAuthCardIDAddition = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Count Remote Management
        ''' </summary> 
        <XmlIgnore()> _
        Public Property IsCountRemoteManagement() As Boolean
            Get
                ' Reading this normalizes an unset CountRemoteManagement to Off in place before
                ' comparing.
                If String.IsNullOrEmpty(myCountRemoteManagement) Then myCountRemoteManagement = COMMON_OFF

                If myCountRemoteManagement.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myCountRemoteManagement = COMMON_ON
                Else
                    myCountRemoteManagement = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Authentication Cashe Function
        ''' </summary> 
        <XmlIgnore()> _
        Public Property IsAuthenticationCash() As Boolean
            Get
                ' Reading this normalizes an unset AuthenticationCash to Off in place; the
                ' constructor already starts the field at Off.
                If String.IsNullOrEmpty(myAuthenticationCash) Then myAuthenticationCash = COMMON_OFF

                If myAuthenticationCash.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myAuthenticationCash = COMMON_ON
                Else
                    myAuthenticationCash = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' OverWriteUserInfo
        ''' </summary>  
        <XmlIgnore()> _
        Public Property IsOverWriteUserInfo() As Boolean
            Get
                ' Reading this normalizes an unset OverWriteUserInfo to Off in place, which is
                ' visible through the String property afterwards.
                If String.IsNullOrEmpty(myOverWriteUserInfo) Then myOverWriteUserInfo = COMMON_OFF

                If myOverWriteUserInfo.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myOverWriteUserInfo = COMMON_ON
                Else
                    myOverWriteUserInfo = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Enable（DB用）
        ''' </summary> 
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Unlike the other On/Off getters, this compares after ToUpper and writes nothing
                ' back. On, on and ON all read True, and a Nothing field stays Nothing.
                If myEnable Is Nothing OrElse myEnable.Length = 0 Then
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
                If value Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Validity check（DB用）
        ''' </summary> 
        <XmlIgnore()> _
        Public Property IsValidChk() As Boolean
            Get
                ' The field starts as Nothing, so the first read stores Off there; it has no
                ' String property, so the change is visible only through this flag.
                If String.IsNullOrEmpty(myValiChk) Then myValiChk = COMMON_OFF

                If myValiChk.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    myValiChk = COMMON_ON
                Else
                    myValiChk = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets a value indicating whether this instance is Cash Expiration Date Setting.
        ''' </summary>
        ''' <value><c>true</c> if this instance is Cash Expiration Date Setting; otherwise, <c>false</c>.</value>
        <XmlIgnore()> _
        Public Property IsCashExpirationDateSetting() As Boolean
            Get
                If myCashExpirationDateSetting Is Nothing OrElse myCashExpirationDateSetting.Length = 0 Then
                    Return False
                Else
                    ' The text is compared in upper case with TRUE, so True, true and TRUE read
                    ' True. Anything else, including 1, reads False, unlike the CBool-based
                    ' getters.
                    If myCashExpirationDateSetting.ToUpper.Equals(True.ToString.ToUpper) Then
                        Return True
                    Else
                        Return False
                    End If
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    ' True.ToString gives True, which matches the form of the constructor's False
                    ' default.
                    myCashExpirationDateSetting = True.ToString
                Else
                    myCashExpirationDateSetting = False.ToString
                End If
            End Set
        End Property

#End Region
#End Region


#Region "Constructors"
        ''' <summary>
        ''' Every serialized String field gets a value and every nested settings object is created,
        ''' which Copy and Equals depend on. myEnable and myValiChk are left Nothing.
        ''' </summary>
        Public Sub New()
            Me.myAuthType = ""
            ' The fields read through CBool get True/False text, while most of the other flags get
            ' On/Off.
            Me.myListOn = "False"
            Me.myAssignedAuthUser = "0"
            Me.myExtServerAllocation = "300"
            Me.myPublicUser = "False"
            myPublicUserDefaultLogin = PUDefaultLogin_Disable
            Me.myBoxAdmin = "False"
            myAuthenticationCash = COMMON_OFF
            myOverWriteUserInfo = COMMON_OFF
            myDefaultAuthType = "Device"
            myServerSetting = New CServerSetting
            myEnableHomeAddress = COMMON_OFF
            ' This is empty rather than Off, so IsSendAddressLimit starts False while the raw
            ' value stays distinct from Off.
            mySendAddressLimit = ""
            myMiddleServerUse = COMMON_OFF
            myAuthCardIDAddition = COMMON_OFF
            myCountRemoteManagement = COMMON_OFF
            ' This starts as Disable, not Off, and no Boolean view in this class interprets it.
            myAuthCasheFunction = PUDefaultLogin_Disable
            myCounterManagement = COMMON_OFF
            myCounterLimit = COMMON_OFF
            myCashExpirationDateSetting = "False"
            myCashExpirationDate = "1"
            myServerReconnectSetting = New CServerReconnectSetting
            myServerDownLimitSetting = COMMON_OFF
            myServerDownLimitSettingInfo = New CServerDownLimitSettingInfo
            myClickInfoOverwrite = COMMON_OFF
        End Sub

#End Region

#Region "Copy & Equals"
        ''' <summary>
        ''' Copy starts from a new instance, so constructor defaults lie under the copied values.
        ''' Strings are assigned directly, and the three nested settings objects go through their
        ''' own Copy methods rather than being shared by reference. A Nothing nested object on this
        ''' instance throws NullReferenceException at that step.
        ''' </summary>
        Public Function Copy() As CAuthMode
            Dim objInfo As New CAuthMode
            With objInfo
                .AuthType = Me.AuthType
                .MiddleServerUse = Me.MiddleServerUse
                .AuthCardIDAddition = Me.AuthCardIDAddition
                .CountRemoteManagement = Me.CountRemoteManagement
                .ListOn = Me.ListOn
                .AssignedAuthUser = Me.AssignedAuthUser
                .ExtServerAllocation = Me.ExtServerAllocation
                .PublicUser = Me.PublicUser
                .PublicUserDefaultLogin = Me.PublicUserDefaultLogin
                .BoxAdmin = Me.BoxAdmin
                .AuthenticationCash = Me.AuthenticationCash
                .OverWriteUserInfo = Me.OverWriteUserInfo
                .DefaultAuthType = Me.DefaultAuthType
                .ServerSetting = Me.ServerSetting.Copy()
                .EnableHomeAddress = Me.EnableHomeAddress
                .SendAddressLimit = Me.SendAddressLimit
                .AuthCasheFunction = Me.AuthCasheFunction
                .CounterManagement = Me.CounterManagement
                .CounterLimit = Me.CounterLimit

                .CashExpirationDateSetting = Me.CashExpirationDateSetting
                .CashExpirationDate = Me.CashExpirationDate
                .ServerReconnectSetting = Me.ServerReconnectSetting.Copy
                .ServerDownLimitSetting = Me.ServerDownLimitSetting
                .ServerDownLimitSettingInfo = Me.ServerDownLimitSettingInfo.Copy()
                .ClickInfoOverwrite = Me.ClickInfoOverwrite
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' ListOn, PublicUser and BoxAdmin are compared through their Boolean views, so "1" and
        ''' "True" match, and text CBool cannot parse throws InvalidCastException. All other strings
        ''' are compared as raw, case-sensitive text, so empty and "Off" differ.
        ''' myEnable and myValiChk are not compared. objInfo must not be
        ''' Nothing, and every compared member of this instance must be set.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAuthMode) As Boolean
            With objInfo
                ' An instance .Equals on this object's value throws when that value is Nothing,
                ' while a Nothing value on the other object just yields False and the method
                ' returns False.
                If Not Me.AuthType.Equals(.AuthType) Then Return False
                If Not Me.MiddleServerUse.Equals(.MiddleServerUse) Then Return False
                If Not Me.AuthCardIDAddition.Equals(.AuthCardIDAddition) Then Return False
                If Not Me.CountRemoteManagement.Equals(.CountRemoteManagement) Then Return False
                If Not Me.IsListOn.Equals(.IsListOn) Then Return False
                If Not Me.AssignedAuthUser.Equals(.AssignedAuthUser) Then Return False
                ' The shared String.Equals form accepts Nothing on either side, and two Nothing
                ' values count as equal.
                If Not String.Equals(Me.ExtServerAllocation, .ExtServerAllocation) Then Return False
                If Not Me.IsPublicUser.Equals(.IsPublicUser) Then Return False
                If Not Me.PublicUserDefaultLogin.Equals(.PublicUserDefaultLogin) Then Return False
                If Not Me.IsBoxAdmin.Equals(.IsBoxAdmin) Then Return False
                If Not Me.AuthenticationCash.Equals(.AuthenticationCash) Then Return False
                If Not Me.OverWriteUserInfo.Equals(.OverWriteUserInfo) Then Return False
                If Not Me.DefaultAuthType.Equals(.DefaultAuthType) Then Return False
                If Not Me.ServerSetting.Equals(.ServerSetting) Then Return False
                If Not Me.EnableHomeAddress.Equals(.EnableHomeAddress) Then Return False
                If Not Me.SendAddressLimit.Equals(.SendAddressLimit) Then Return False
                If Not Me.AuthCasheFunction.Equals(.AuthCasheFunction) Then Return False
                If Not Me.CounterManagement.Equals(.CounterManagement) Then Return False
                If Not Me.CounterLimit.Equals(.CounterLimit) Then Return False
                ' Both sides are compared as raw text here, not through
                ' IsCashExpirationDateSetting, so True and TRUE differ even though both read as
                ' True.
                If Not Me.CashExpirationDateSetting.Equals(.CashExpirationDateSetting) Then Return False
                If Not Me.CashExpirationDate.Equals(.CashExpirationDate) Then Return False
                If Not Me.ServerReconnectSetting.Equals(.ServerReconnectSetting) Then Return False
                If Not Me.ServerDownLimitSetting.Equals(.ServerDownLimitSetting) Then Return False
                If Not Me.ServerDownLimitSettingInfo.Equals(.ServerDownLimitSettingInfo) Then Return False
                If Not Me.ClickInfoOverwrite.Equals(.ClickInfoOverwrite) Then Return False

            End With
            Return True
        End Function


        ''' <summary>
        ''' 認証方式がサーバ認証かどうか
        ''' </summary>
        ''' <returns><c>true</c> if [is auth type server]; otherwise, <c>false</c>.</returns>
        Public Function IsAuthTypeServer() As Boolean
            ' With the constant first, a Nothing AuthType returns False instead of throwing. The
            ' match is exact, so DeviceAndServer and the other combined modes are not server
            ' authentication.
            If AuthType_Server.Equals(AuthType) Then
                Return True
            Else
                Return False
            End If
        End Function

#End Region


    End Class

End Namespace
