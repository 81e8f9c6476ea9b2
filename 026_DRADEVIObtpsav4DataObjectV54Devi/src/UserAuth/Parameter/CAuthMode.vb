' Holds one set of user-authentication mode settings as XML-serializable text, written and read
' through the public String and object properties under the type name AuthMode. Flags are kept as
' text in one of three vocabularies (On/Off, True/False, Enable/Disable), and the XmlIgnore'd
' Boolean properties translate between that text and Boolean for callers. Copy and Equals walk
' nearly the same property list, handing the three nested settings objects to their own Copy and
' Equals. Several Boolean getters rewrite an empty stored value to Off when read, so reading them
' can change what Equals and serialization see afterwards.
Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    <XmlType("AuthMode")> _
    Public Class CAuthMode

#Region "メンバー変数定義"
        ''' <summary>
        ''' These initial values are what a new instance starts with; when XmlSerializer builds an
        ''' instance it only overwrites properties whose elements are present, so anything missing
        ''' from the XML keeps these defaults.
        ''' </summary>
        Private myAuthType As String = ""
        Private myMiddleServerUse As String = COMMON_OFF
        Private myAuthCardIDAddition As String = COMMON_OFF
        Private myCountRemoteManagement As String = COMMON_OFF
        ''' <summary>
        ''' ListOn, PublicUser and BoxAdmin use the True/False vocabulary because their Boolean
        ''' views convert with CBool and CStr; text that CBool cannot parse makes those getters
        ''' throw InvalidCastException, and Equals with them.
        ''' </summary>
        Private myListOn As String = "False"
        ''' <summary>
        ''' AssignedAuthUser, ExtServerAllocation and CashExpirationDate are held and compared only
        ''' as text; nothing in this class parses them as numbers.
        ''' </summary>
        Private myAssignedAuthUser As String = "0"
        Private myPublicUser As String = "False"
        Private myBoxAdmin As String = "False"
        Private myAuthenticationCash As String = COMMON_OFF
        Private myOverWriteUserInfo As String = COMMON_OFF
        ''' <summary>
        ''' The default text "Device" equals both AuthType_Device and the older
        ''' DefaultAuthType_Device.
        ''' </summary>
        Private myDefaultAuthType As String = "Device"
        ''' <summary>
        ''' The nested settings objects are created up front so that Copy and Equals can call into
        ''' them without a null check; assigning Nothing through their properties makes those calls
        ''' throw.
        ''' </summary>
        Private myServerSetting As CServerSetting = New CServerSetting
        Private myPublicUserDefaultLogin As String = PUDefaultLogin_Disable
        Private myEnableHomeAddress As String = COMMON_OFF
        ''' <summary>
        ''' Starts empty rather than Off, which IsSendAddressLimit still reads as False.
        ''' </summary>
        Private mySendAddressLimit As String = ""
        ''' <summary>
        ''' Its default is taken from the Enable/Disable pair, not On/Off, and no Boolean view of it
        ''' exists here.
        ''' </summary>
        Private myAuthCasheFunction As String = PUDefaultLogin_Disable
        Private myCounterManagement As String = COMMON_OFF
        Private myCounterLimit As String = COMMON_OFF
        Private myExtServerAllocation As String = "300"
        Private myCashExpirationDateSetting As String = "False"
        Private myCashExpirationDate As String = "1"
        Private myServerReconnectSetting As CServerReconnectSetting = New CServerReconnectSetting
        Private myServerDownLimitSetting As String = COMMON_OFF
        Private myServerDownLimitSettingInfo As CServerDownLimitSettingInfo = New CServerDownLimitSettingInfo
        Private myClickInfoOverwrite As String = COMMON_OFF

        ''' <summary>
        ''' AuthType starts empty, matching none of these; within this class only AuthType_Server is
        ''' tested, in IsAuthTypeServer.
        ''' </summary>
        Public Const AuthType_None As String = "None"
        Public Const AuthType_Server As String = "Server"
        Public Const AuthType_Device As String = "Device"
        Public Const AuthType_DeviceAndServer As String = "DeviceAndServer"
        Public Const AuthType_MiddleServer As String = "MiddleServer"
        Public Const AuthType_DeviceAndExtServer As String = "DeviceAndExtServer"

        ''' <summary>
        ''' DefaultAuthType is compared as exact text by Equals, so the spelling of these values is
        ''' part of the stored data.
        ''' </summary>
        Public Const DefaultAuthType_ExtentionServer As String = "ExtentionServer"

        Public Const PUDefaultLogin_Enable As String = "Enable"
        Public Const PUDefaultLogin_Disable As String = "Disable"

        ''' <summary>
        ''' The Boolean getters compare against these case-sensitively, except IsEnable, which
        ''' upper-cases both sides.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

#Region "旧"
        'デフォルト認証種別
        Public Const DefaultAuthType_Device As String = "Device"
        Public Const DefaultAuthType_Server As String = "Server"
#End Region

#End Region

#Region "プロパティ定義"

        Public Property AuthType() As String
            Get
                Return myAuthType
            End Get
            Set(ByVal Value As String)
                myAuthType = Value
            End Set
        End Property

        Public Property MiddleServerUse() As String
            Get
                Return myMiddleServerUse
            End Get
            Set(ByVal Value As String)
                myMiddleServerUse = Value
            End Set
        End Property

        Public Property AuthCardIDAddition() As String
            Get
                Return myAuthCardIDAddition
            End Get
            Set(ByVal Value As String)
                myAuthCardIDAddition = Value
            End Set
        End Property

        Public Property CountRemoteManagement() As String
            Get
                Return myCountRemoteManagement
            End Get
            Set(ByVal Value As String)
                myCountRemoteManagement = Value
            End Set
        End Property

        Public Property ListOn() As String
            Get
                Return myListOn
            End Get
            Set(ByVal Value As String)
                myListOn = Value
            End Set
        End Property

        Public Property AssignedAuthUser() As String
            Get
                Return myAssignedAuthUser
            End Get
            Set(ByVal Value As String)
                myAssignedAuthUser = Value
            End Set
        End Property

        Public Property ExtServerAllocation() As String
            Get
                Return myExtServerAllocation
            End Get
            Set(ByVal Value As String)
                myExtServerAllocation = Value
            End Set
        End Property

        Public Property PublicUser() As String
            Get
                Return myPublicUser
            End Get
            Set(ByVal Value As String)
                myPublicUser = Value
            End Set
        End Property

        Public Property PublicUserDefaultLogin() As String
            Get
                Return myPublicUserDefaultLogin
            End Get
            Set(ByVal Value As String)
                myPublicUserDefaultLogin = Value
            End Set
        End Property

        Public Property AuthCasheFunction() As String
            Get
                Return myAuthCasheFunction
            End Get
            Set(ByVal Value As String)
                myAuthCasheFunction = Value
            End Set
        End Property

        Public Property CounterManagement() As String
            Get
                Return myCounterManagement
            End Get
            Set(ByVal Value As String)
                myCounterManagement = Value
            End Set
        End Property

        Public Property CounterLimit() As String
            Get
                Return myCounterLimit
            End Get
            Set(ByVal Value As String)
                myCounterLimit = Value
            End Set
        End Property

        Public Property BoxAdmin() As String
            Get
                Return myBoxAdmin
            End Get
            Set(ByVal Value As String)
                myBoxAdmin = Value
            End Set
        End Property

        Public Property AuthenticationCash() As String
            Get
                Return myAuthenticationCash
            End Get
            Set(ByVal Value As String)
                myAuthenticationCash = Value
            End Set
        End Property

        Public Property OverWriteUserInfo() As String
            Get
                Return myOverWriteUserInfo
            End Get
            Set(ByVal Value As String)
                myOverWriteUserInfo = Value
            End Set
        End Property

        Public Property DefaultAuthType() As String
            Get
                Return myDefaultAuthType
            End Get
            Set(ByVal Value As String)
                myDefaultAuthType = Value
            End Set
        End Property

        Public Property ServerSetting() As CServerSetting
            Get
                Return myServerSetting
            End Get
            Set(ByVal Value As CServerSetting)
                myServerSetting = Value
            End Set
        End Property

        Public Property EnableHomeAddress() As String
            Get
                Return myEnableHomeAddress
            End Get
            Set(ByVal Value As String)
                myEnableHomeAddress = Value
            End Set
        End Property

        Public Property SendAddressLimit() As String
            Get
                Return mySendAddressLimit
            End Get
            Set(ByVal Value As String)
                mySendAddressLimit = Value
            End Set
        End Property

        Public Property CashExpirationDateSetting() As String
            Get
                Return myCashExpirationDateSetting
            End Get
            Set(ByVal Value As String)
                myCashExpirationDateSetting = Value
            End Set
        End Property

        Public Property CashExpirationDate() As String
            Get
                Return myCashExpirationDate
            End Get
            Set(ByVal Value As String)
                myCashExpirationDate = Value
            End Set
        End Property

        Public Property ServerReconnectSetting() As CServerReconnectSetting
            Get
                Return myServerReconnectSetting
            End Get
            Set(ByVal Value As CServerReconnectSetting)
                myServerReconnectSetting = Value
            End Set
        End Property

        Public Property ServerDownLimitSetting() As String
            Get
                Return myServerDownLimitSetting
            End Get
            Set(ByVal Value As String)
                myServerDownLimitSetting = Value
            End Set
        End Property

        Public Property ServerDownLimitSettingInfo() As CServerDownLimitSettingInfo
            Get
                Return myServerDownLimitSettingInfo
            End Get
            Set(ByVal Value As CServerDownLimitSettingInfo)
                myServerDownLimitSettingInfo = Value
            End Set
        End Property

        Public Property ClickInfoOverwrite() As String
            Get
                Return myClickInfoOverwrite
            End Get
            Set(ByVal Value As String)
                myClickInfoOverwrite = Value
            End Set
        End Property

#End Region

#Region "コピー"
        '========================================================================================
        '機能：自身のコピーを生成する
        '引数：なし
        '戻値：コピーオブジェクト
        '========================================================================================
        Public Function Copy() As CAuthMode
            ' Assigns every serialized property to a fresh instance, passing the three nested
            ' settings through their own Copy rather than assigning this instance's references;
            ' the private myEnable and myValiChk values behind IsEnable and IsValidChk are not
            ' carried over, so the copy starts with them as Nothing.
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
                .ServerSetting = Me.ServerSetting.Copy
                .EnableHomeAddress = Me.EnableHomeAddress
                .SendAddressLimit = Me.SendAddressLimit
                .AuthCasheFunction = Me.AuthCasheFunction
                .CounterManagement = Me.CounterManagement
                .CounterLimit = Me.CounterLimit
                .CashExpirationDateSetting = Me.CashExpirationDateSetting
                .CashExpirationDate = Me.CashExpirationDate
                .ServerReconnectSetting = Me.ServerReconnectSetting.Copy
                .ServerDownLimitSetting = Me.ServerDownLimitSetting
                .ServerDownLimitSettingInfo = Me.ServerDownLimitSettingInfo.Copy
                .ClickInfoOverwrite = Me.ClickInfoOverwrite

            End With

            Return objInfo
        End Function

#End Region

#Region "比較"
        '========================================================================================
        '機能：受け取った情報と自身が等しいかを返す
        '引数：(In)objInfo   比較対象情報
        '戻値：True：等しい、False：等しくない
        '========================================================================================
        Public Overloads Function Equals(ByVal objInfo As CAuthMode) As Boolean
            ' Stops at the first difference and returns False. ListOn, PublicUser and BoxAdmin are
            ' compared through their Boolean views, so "True" and "true" count as equal; every
            ' other string is compared exactly and case-sensitively, so MiddleServerUse "" versus
            ' "Off" is unequal until IsMiddleServerUse has been read on the first object. IsEnable
            ' and IsValidChk are not compared.
            With objInfo
                If Me.AuthType.Equals(.AuthType) = False Then Return False
                If Me.MiddleServerUse.Equals(.MiddleServerUse) = False Then Return False
                If Me.AuthCardIDAddition.Equals(.AuthCardIDAddition) = False Then Return False
                If Me.CountRemoteManagement.Equals(.CountRemoteManagement) = False Then Return False
                If Me.IsListOn.Equals(.IsListOn) = False Then Return False
                If Me.AssignedAuthUser.Equals(.AssignedAuthUser) = False Then Return False
                If Me.ExtServerAllocation.Equals(.ExtServerAllocation) = False Then Return False
                If Me.IsPublicUser.Equals(.IsPublicUser) = False Then Return False
                If Me.PublicUserDefaultLogin.Equals(.PublicUserDefaultLogin) = False Then Return False
                If Me.IsBoxAdmin.Equals(.IsBoxAdmin) = False Then Return False
                If Me.AuthenticationCash.Equals(.AuthenticationCash) = False Then Return False
                If Me.OverWriteUserInfo.Equals(.OverWriteUserInfo) = False Then Return False
                If Me.DefaultAuthType.Equals(.DefaultAuthType) = False Then Return False
                ' Each nested settings object decides equality through its own Equals.
                If Me.ServerSetting.Equals(.ServerSetting) = False Then Return False
                If Me.EnableHomeAddress.Equals(.EnableHomeAddress) = False Then Return False
                If Me.SendAddressLimit.Equals(.SendAddressLimit) = False Then Return False
                If Me.AuthCasheFunction.Equals(.AuthCasheFunction) = False Then Return False
                If Me.CounterManagement.Equals(.CounterManagement) = False Then Return False
                If Me.CounterLimit.Equals(.CounterLimit) = False Then Return False
                If Me.CashExpirationDateSetting.Equals(.CashExpirationDateSetting) = False Then Return False
                If Me.CashExpirationDate.Equals(.CashExpirationDate) = False Then Return False
                If Me.ServerReconnectSetting.Equals(.ServerReconnectSetting) = False Then Return False
                If Me.ServerDownLimitSetting.Equals(.ServerDownLimitSetting) = False Then Return False
                If Me.ServerDownLimitSettingInfo.Equals(.ServerDownLimitSettingInfo) = False Then Return False
                If Me.ClickInfoOverwrite.Equals(.ClickInfoOverwrite) = False Then Return False

                ' Reached only when every compared property matched.
                Return True
            End With
        End Function
#End Region

#Region "サーバタイプ確認"

        Public Function IsAuthTypeServer() As Boolean

            ' Exact, case-sensitive match on "Server" only: "DeviceAndServer", "server" or an
            ' empty AuthType all give False. Calling Equals on the constant means a Nothing
            ' AuthType also gives False instead of throwing.
            If AuthType_Server.Equals(Me.AuthType) Then Return True
            Return False
        End Function

#End Region

#Region "それぞれ有効、無効確認"
        ''' <summary>
        ''' XmlIgnore keeps the Boolean views out of the XML, so each value is serialized once,
        ''' through its string property; both views share the same backing field.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsListOn() As Boolean
            Get
                ' CBool accepts "True"/"False" in any case and numeric text such as "1"; the
                ' setter's CStr always writes back "True" or "False".
                Return CBool(myListOn)
            End Get
            Set(ByVal Value As Boolean)
                myListOn = CStr(Value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsPublicUser() As Boolean
            Get
                Return CBool(myPublicUser)
            End Get
            Set(ByVal Value As Boolean)
                myPublicUser = CStr(Value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsBoxAdmin() As Boolean
            Get
                Return CBool(myBoxAdmin)
            End Get
            Set(ByVal Value As Boolean)
                myBoxAdmin = CStr(Value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsPublicUserDefaultLogin() As Boolean
            Get
                ' Only the exact text "Enable" reads as True; "Disable", empty or any other value
                ' reads as False.
                If myPublicUserDefaultLogin = PUDefaultLogin_Enable Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                ' The setter always stores one of the two constants, so after a set the text is
                ' never empty.
                If Value = True Then
                    myPublicUserDefaultLogin = PUDefaultLogin_Enable
                Else
                    myPublicUserDefaultLogin = PUDefaultLogin_Disable
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsEnableHomeAddress() As Boolean
            Get
                ' Only the exact text "On" reads True; "on", empty or anything else reads False.
                If myEnableHomeAddress = COMMON_ON Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myEnableHomeAddress = COMMON_ON
                Else
                    myEnableHomeAddress = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsSendAddressLimit() As Boolean
            Get
                ' mySendAddressLimit starts empty, so this reads False until something sets it.
                If mySendAddressLimit = COMMON_ON Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    ' Writes through the SendAddressLimit property instead of the field; that
                    ' property only stores the value, so the effect is the same as in the other
                    ' setters.
                    Me.SendAddressLimit = COMMON_ON
                Else
                    Me.SendAddressLimit = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsMiddleServerUse() As Boolean
            Get
                ' S2を意識してかMimasは空文字を吐いて来やがるので、そういう時は"Off"処理
                If String.IsNullOrEmpty(myMiddleServerUse) Then
                    ' Writes Off back into the field, so after one read the MiddleServerUse
                    ' property, the serialized output and Equals all see "Off" instead of empty.
                    myMiddleServerUse = COMMON_OFF
                End If
                ' The comparison is case-sensitive: "on" or "ON" read as False.
                If myMiddleServerUse.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myMiddleServerUse = COMMON_ON
                Else
                    myMiddleServerUse = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsAuthCardIDAddition() As Boolean
            Get
                ' S2を意識してかMimasは空文字を吐いて来やがるので、そういう時は"Off"処理
                If String.IsNullOrEmpty(myAuthCardIDAddition) Then
                    ' Same write-back of Off as in IsMiddleServerUse, visible afterwards through
                    ' AuthCardIDAddition.
                    myAuthCardIDAddition = COMMON_OFF
                End If
                If myAuthCardIDAddition.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myAuthCardIDAddition = COMMON_ON
                Else
                    myAuthCardIDAddition = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsCountRemoteManagement() As Boolean
            Get
                ' S2を意識してかMimasは空文字を吐いて来やがるので、そういう時は"Off"処理
                If String.IsNullOrEmpty(myCountRemoteManagement) Then
                    ' Same write-back of Off, visible afterwards through CountRemoteManagement and
                    ' Equals.
                    myCountRemoteManagement = COMMON_OFF
                End If
                If myCountRemoteManagement.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myCountRemoteManagement = COMMON_ON
                Else
                    myCountRemoteManagement = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsAuthenticationCash() As Boolean
            Get
                ' S2を意識してかMimasは空文字を吐いて来やがるので、そういう時は"Off"処理
                If String.IsNullOrEmpty(myAuthenticationCash) Then
                    ' Same write-back of Off, visible afterwards through AuthenticationCash and
                    ' Equals.
                    myAuthenticationCash = COMMON_OFF
                End If
                If myAuthenticationCash.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myAuthenticationCash = COMMON_ON
                Else
                    myAuthenticationCash = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsOverWriteUserInfo() As Boolean
            Get
                ' S2を意識してかMimasは空文字を吐いて来やがるので、そういう時は"Off"処理
                If String.IsNullOrEmpty(myOverWriteUserInfo) Then
                    ' Same write-back of Off, visible afterwards through OverWriteUserInfo and
                    ' Equals.
                    myOverWriteUserInfo = COMMON_OFF
                End If
                If myOverWriteUserInfo.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myOverWriteUserInfo = COMMON_ON
                Else
                    myOverWriteUserInfo = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Backing text for IsEnable; with no String property of its own and an XmlIgnore'd
        ''' accessor, it is never serialized and starts as Nothing.
        ''' </summary>
        Private myEnable As String
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Nothing or empty gives False without writing anything back; any other text is
                ' compared case-insensitively, so "on" and "ON" both give True.
                If Me.myEnable Is Nothing OrElse _
                   Me.myEnable.Length = 0 Then
                    Return False
                ElseIf Me.myEnable.ToUpper.Equals(COMMON_ON.ToUpper) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property

        ''' <summary>
        ''' Like myEnable, reachable only through an XmlIgnore'd property, so it is not serialized
        ''' and starts as Nothing.
        ''' </summary>
        Private myValiChk As String

        <XmlIgnore()> _
        Public Property IsValidChk() As Boolean
            Get
                ' Unlike IsEnable, an empty value is written back as Off here, and the comparison
                ' that follows is case-sensitive.
                If String.IsNullOrEmpty(myValiChk) Then
                    myValiChk = COMMON_OFF
                End If

                If myValiChk.Equals(COMMON_ON) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myValiChk = COMMON_ON
                Else
                    myValiChk = COMMON_OFF
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsCashExpirationDateSetting() As Boolean
            Get
                ' Nothing or empty reads False; otherwise the text is upper-cased and compared
                ' with "TRUE", so "true" and "True" both read True. The setter stores CStr(True),
                ' which is "True".
                If Me.myCashExpirationDateSetting Is Nothing OrElse _
                   Me.myCashExpirationDateSetting.Length = 0 Then
                    Return False
                ElseIf Me.myCashExpirationDateSetting.ToUpper.Equals(CStr(True).ToUpper) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myCashExpirationDateSetting = CStr(True)
                Else
                    myCashExpirationDateSetting = CStr(False)
                End If
            End Set
        End Property

#End Region

    End Class
End Namespace
