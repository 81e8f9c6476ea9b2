' Holds a device's user-authentication mode settings as strings for XmlSerializer under the type
' name AuthMode, and adds XmlIgnore Boolean properties that convert the same backing fields. The
' constructor sets a default for every field, Copy builds a separate instance that also holds a
' copy of the nested server settings, and Equals compares the settings in turn. Switches use three
' vocabularies: "On"/"Off", "True"/"False" text read with CBool for list display, public user and
' box admin, and "Enable"/"Disable" for public-user default login. Several Boolean getters store
' "Off" into an empty backing string while reading it, so reading them affects later string values
' and the XML.
Option Strict On

Imports System.Xml.Serialization

Namespace UserAuth.Parameter

    ''' <summary>
    ''' The serialized type is named AuthMode; String properties and ServerSetting are written to
    ''' XML, and XmlIgnore excludes each Boolean Is* property.
    ''' </summary>
    <XmlType(TypeName:="AuthMode")> _
    Public Class CAuthMode

        '*XML変換対象*
        Private myAuthType As String
        ''' <summary>
        ''' Holds "On" or "Off" and starts as "Off"; IsMiddleServerUse replaces an empty or Nothing
        ''' value with "Off" whenever it is read.
        ''' </summary>
        Private myMiddleServerUse As String
        ''' <summary>
        ''' Holds "On" or "Off"; IsAuthCardIDAddition writes "Off" over an empty value when read.
        ''' </summary>
        Private myAuthCardIDAddition As String
        ''' <summary>
        ''' Holds "On" or "Off"; IsCountRemoteManagement writes "Off" over an empty value when read.
        ''' </summary>
        Private myCountRemoteManagement As String
        ''' <summary>
        ''' IsListOn converts this with CBool, so it must hold "True", "False" or numeric text;
        ''' "Off" or other text makes that getter throw InvalidCastException.
        ''' </summary>
        Private myListOn As String
        ''' <summary>
        ''' Starts as "0" and is compared as text by Equals, so "0" and "00" count as different.
        ''' </summary>
        Private myAssignedAuthUser As String
        ''' <summary>
        ''' Converted with CBool by IsPublicUser, with the same allowed values as myListOn.
        ''' </summary>
        Private myPublicUser As String
        ''' <summary>
        ''' Converted with CBool by IsBoxAdmin, with the same allowed values as myListOn.
        ''' </summary>
        Private myBoxAdmin As String
        ''' <summary>
        ''' Holds "On" or "Off"; IsAuthenticationCash writes "Off" over an empty value when read.
        ''' </summary>
        Private myAuthenticationCash As String
        ''' <summary>
        ''' Holds "On" or "Off"; IsOverWriteUserInfo writes "Off" over an empty value when read.
        ''' </summary>
        Private myOverWriteUserInfo As String
        ''' <summary>
        ''' The constructor writes the literal "Device", matching DefaultAuthType_Device.
        ''' </summary>
        Private myDefaultAuthType As String
        ''' <summary>
        ''' Created by the constructor; Copy and Equals call into it, so it must not be Nothing when
        ''' they run.
        ''' </summary>
        Private myServerSetting As CServerSetting
        ''' <summary>
        ''' Holds "Enable" or "Disable"; IsPublicUserDefaultLogin treats any other value as False.
        ''' </summary>
        Private myPublicUserDefaultLogin As String
        ''' <summary>
        ''' Holds "On" or "Off"; only "On" reads as True through IsEnableHomeAddress.
        ''' </summary>
        Private myEnableHomeAddress As String
        ''' <summary>
        ''' Starts as "" rather than "Off". IsSendAddressLimit reads both as False, yet setting
        ''' False stores "Off", and Equals then tells that instance apart from an untouched one.
        ''' </summary>
        Private mySendAddressLimit As String

        ''' <summary>
        ''' Text values for AuthType; IsAuthTypeServer checks only AuthType_Server, and the
        ''' constructor's "" matches none of them.
        ''' </summary>
        Public Const AuthType_None As String = "None"
        Public Const AuthType_Server As String = "Server"
        Public Const AuthType_Device As String = "Device"
        Public Const AuthType_DeviceAndServer As String = "DeviceAndServer"
        Public Const AuthType_MiddleServer As String = "MiddleServer"
        ''' <summary>
        ''' The IsPublicUserDefaultLogin setter writes only these two values.
        ''' </summary>
        Public Const PUDefaultLogin_Enable As String = "Enable"
        Public Const PUDefaultLogin_Disable As String = "Disable"

        ''' <summary>
        ''' Stored by the setters of IsEnableHomeAddress, IsSendAddressLimit, IsMiddleServerUse,
        ''' IsAuthCardIDAddition, IsCountRemoteManagement, IsAuthenticationCash and
        ''' IsOverWriteUserInfo, whose getters test for "On".
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Values for DefaultAuthType; nothing in this class validates DefaultAuthType against
        ''' them.
        ''' </summary>
        Public Const DefaultAuthType_Device As String = "Device"
        Public Const DefaultAuthType_Server As String = "Server"

        '//******************************************************************************************
        '//    認証方式
        '//******************************************************************************************
        Public Property AuthType() As String
            Get
                Return (Me.myAuthType)
            End Get
            Set(ByVal Value As String)
                Me.myAuthType = Value
            End Set
        End Property

        ''' <summary>
        ''' Raw text with no checking; IsMiddleServerUse provides the normalized Boolean.
        ''' </summary>
        Public Property MiddleServerUse() As String
            Get
                Return (Me.myMiddleServerUse)
            End Get
            Set(ByVal Value As String)
                Me.myMiddleServerUse = Value
            End Set
        End Property

        Public Property AuthCardIDAddition() As String
            Get
                Return (Me.myAuthCardIDAddition)
            End Get
            Set(ByVal Value As String)
                Me.myAuthCardIDAddition = Value
            End Set
        End Property

        Public Property CountRemoteManagement() As String
            Get
                Return (Me.myCountRemoteManagement)
            End Get
            Set(ByVal Value As String)
                Me.myCountRemoteManagement = Value
            End Set
        End Property

        '//******************************************************************************************
        '//    編集使用リスト表示設定
        '//******************************************************************************************
        Public Property ListOn() As String
            Get
                Return (Me.myListOn)
            End Get
            Set(ByVal Value As String)
                Me.myListOn = Value
            End Set
        End Property
        '//******************************************************************************************
        '//    登録権限
        '//******************************************************************************************
        Public Property AssignedAuthUser() As String
            Get
                Return (Me.myAssignedAuthUser)
            End Get
            Set(ByVal Value As String)
                Me.myAssignedAuthUser = Value
            End Set
        End Property
        '//******************************************************************************************
        '//    公開ユーザー
        '//******************************************************************************************
        Public Property PublicUser() As String
            Get
                Return (Me.myPublicUser)
            End Get
            Set(ByVal Value As String)
                Me.myPublicUser = Value
            End Set
        End Property
        '//******************************************************************************************
        '//    公開ユーザー デフォルトログイン
        '//******************************************************************************************
        Public Property PublicUserDefaultLogin() As String
            Get
                Return (Me.myPublicUserDefaultLogin)
            End Get
            Set(ByVal Value As String)
                Me.myPublicUserDefaultLogin = Value
            End Set
        End Property

        '//******************************************************************************************
        '//    国内ライセンス対応 START
        '//******************************************************************************************
        '//    保存可能先設定
        '//******************************************************************************************
        Public Property EnableHomeAddress() As String
            Get
                Return (Me.myEnableHomeAddress)
            End Get
            Set(ByVal Value As String)
                Me.myEnableHomeAddress = Value
            End Set
        End Property

        '//    自端末にのみ送信可能なユーザー
        Public Property SendAddressLimit() As String
            Get
                Return (Me.mySendAddressLimit)
            End Get
            Set(ByVal Value As String)
                Me.mySendAddressLimit = Value
            End Set
        End Property
        '//******************************************************************************************
        '//    国内ライセンス対応 END
        '//******************************************************************************************

        '//******************************************************************************************
        '//    ボックス管理者
        '//******************************************************************************************
        Public Property BoxAdmin() As String
            Get
                Return (Me.myBoxAdmin)
            End Get
            Set(ByVal Value As String)
                Me.myBoxAdmin = Value
            End Set
        End Property

        '//******************************************************************************************
        '//    認証キャッシュ
        '//******************************************************************************************
        Public Property AuthenticationCash() As String
            Get
                Return (Me.myAuthenticationCash)
            End Get
            Set(ByVal Value As String)
                Me.myAuthenticationCash = Value
            End Set
        End Property

        '//******************************************************************************************
        '//    ユーザー情報上書き
        '//******************************************************************************************
        Public Property OverWriteUserInfo() As String
            Get
                Return (Me.myOverWriteUserInfo)
            End Get
            Set(ByVal Value As String)
                Me.myOverWriteUserInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' Kept exactly as given, with no check against the DefaultAuthType_ constants.
        ''' </summary>
        Public Property DefaultAuthType() As String
            Get
                Return (Me.myDefaultAuthType)
            End Get
            Set(ByVal Value As String)
                Me.myDefaultAuthType = Value
            End Set
        End Property

        ' Add 'Server Info' sub data class
        Public Property ServerSetting() As CServerSetting
            Get
                Return (Me.myServerSetting)
            End Get
            Set(ByVal value As CServerSetting)
                Me.myServerSetting = value
            End Set
        End Property

        ''' <summary>
        ''' Sets every field: AuthType "" (no mode), the three CBool flags "False", AssignedAuthUser
        ''' "0", SendAddressLimit "", and the other switches "Off" or "Disable". XmlSerializer runs
        ''' this parameterless constructor before it reads elements, so any element missing from the
        ''' XML keeps these values.
        ''' </summary>
        Sub New()
            AuthType = ""
            ' "False" instead of COMMON_OFF because IsListOn uses CBool, which cannot convert
            ' "Off".
            ListOn = "False"
            AssignedAuthUser = "0"
            PublicUser = "False"
            PublicUserDefaultLogin = PUDefaultLogin_Disable
            BoxAdmin = "False"
            AuthenticationCash = COMMON_OFF
            OverWriteUserInfo = COMMON_OFF
            DefaultAuthType = "Device"
            ' A fresh instance, since Copy and Equals dereference ServerSetting.
            ServerSetting = New CServerSetting
            EnableHomeAddress = COMMON_OFF
            ' Empty instead of COMMON_OFF; IsSendAddressLimit still reads it as False.
            SendAddressLimit = ""
            MiddleServerUse = COMMON_OFF
            AuthCardIDAddition = COMMON_OFF
            CountRemoteManagement = COMMON_OFF
        End Sub

        ''' <summary>
        ''' The constructor runs on the new object first, then all fifteen settings are overwritten
        ''' from this instance, so no default is left over. Sharing the immutable strings is
        ''' harmless.
        ''' </summary>
        Public Function Copy() As CAuthMode
            Dim objData As New CAuthMode
            With objData
                .AuthType = Me.AuthType
                .MiddleServerUse = Me.MiddleServerUse
                .AuthCardIDAddition = Me.AuthCardIDAddition
                .CountRemoteManagement = Me.CountRemoteManagement
                .ListOn = Me.ListOn
                .AssignedAuthUser = Me.AssignedAuthUser
                .PublicUser = Me.PublicUser
                .PublicUserDefaultLogin = Me.PublicUserDefaultLogin
                .BoxAdmin = Me.BoxAdmin
                .AuthenticationCash = Me.AuthenticationCash
                .OverWriteUserInfo = Me.OverWriteUserInfo
                .DefaultAuthType = Me.DefaultAuthType
                ' Takes a separate object from ServerSetting.Copy rather than sharing the
                ' reference; throws NullReferenceException if ServerSetting is Nothing.
                .ServerSetting = Me.ServerSetting.Copy()
                .EnableHomeAddress = Me.EnableHomeAddress
                .SendAddressLimit = Me.SendAddressLimit
            End With
            Return objData
        End Function

        ''' <summary>
        ''' Checks fifteen settings in order and returns False at the first mismatch. String.Equals
        ''' is ordinal and case-sensitive, so "On" and "on" differ. objInfo and this instance's
        ''' string fields must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CAuthMode) As Boolean
            With (objInfo)
                ' Equals is invoked on this instance's value, so Nothing here throws, while
                ' Nothing in objInfo only produces False.
                If Not Me.AuthType.Equals(.AuthType) Then
                    Return False
                ElseIf Not Me.MiddleServerUse.Equals(.MiddleServerUse) Then
                    Return False
                ElseIf Not Me.AuthCardIDAddition.Equals(.AuthCardIDAddition) Then
                    Return False
                ElseIf Not Me.CountRemoteManagement.Equals(.CountRemoteManagement) Then
                    Return False
                ElseIf Not Me.IsListOn.Equals(.IsListOn) Then
                    Return False
                ElseIf Not Me.AssignedAuthUser.Equals(.AssignedAuthUser) Then
                    Return False
                ElseIf Not Me.IsPublicUser.Equals(.IsPublicUser) Then
                    Return False
                ElseIf Not Me.PublicUserDefaultLogin.Equals(.PublicUserDefaultLogin) Then
                    Return False
                ElseIf Not Me.IsBoxAdmin.Equals(.IsBoxAdmin) Then
                    Return False
                ElseIf Not Me.AuthenticationCash.Equals(.AuthenticationCash) Then
                    Return False
                ElseIf Not Me.OverWriteUserInfo.Equals(.OverWriteUserInfo) Then
                    Return False
                ElseIf Not Me.DefaultAuthType.Equals(.DefaultAuthType) Then
                    Return False
                ElseIf Not Me.ServerSetting.Equals(.ServerSetting) Then
                    Return False
                ElseIf Not Me.EnableHomeAddress.Equals(.EnableHomeAddress) Then
                    Return False
                ElseIf Not Me.SendAddressLimit.Equals(.SendAddressLimit) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Equals is called on the constant, so a Nothing AuthType returns False instead of
        ''' throwing. The match is exact, so "DeviceAndServer" or "server" gives False.
        ''' </summary>
        Public Function IsAuthTypeServer() As Boolean
            If AuthType_Server.Equals(Me.AuthType) Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' The setter stores CStr of the Boolean, which is "True" or "False", so values written
        ''' here always convert back.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsListOn() As Boolean
            Get
                Return CBool(myListOn)
            End Get
            Set(ByVal value As Boolean)
                myListOn = CStr(value)
            End Set
        End Property
        ''' <summary>
        ''' Same CBool conversion as IsListOn, applied to myPublicUser.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsPublicUser() As Boolean
            Get
                Return CBool(myPublicUser)
            End Get
            Set(ByVal value As Boolean)
                myPublicUser = CStr(value)
            End Set
        End Property
        ''' <summary>
        ''' Same CBool conversion as IsListOn, applied to myBoxAdmin.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsBoxAdmin() As Boolean
            Get
                Return CBool(myBoxAdmin)
            End Get
            Set(ByVal value As Boolean)
                myBoxAdmin = CStr(value)
            End Set
        End Property
        ''' <summary>
        ''' Any value other than "Enable", including "" or Nothing, reads as False. The setter
        ''' writes only "Enable" or "Disable", so reading and then writing back can turn "" into
        ''' "Disable".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsPublicUserDefaultLogin() As Boolean
            Get
                If PublicUserDefaultLogin = PUDefaultLogin_Enable Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    PublicUserDefaultLogin = PUDefaultLogin_Enable
                Else
                    PublicUserDefaultLogin = PUDefaultLogin_Disable
                End If
            End Set
        End Property

        '//******************************************************************************************
        '//    国内ライセンス対応 START
        '//******************************************************************************************
        '//    保存可能先設定
        '//******************************************************************************************
        <XmlIgnore()> _
        Public Property IsEnableHomeAddress() As Boolean
            Get
                ' Unlike IsMiddleServerUse, this getter writes nothing back, so an empty
                ' EnableHomeAddress stays empty.
                If EnableHomeAddress = COMMON_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Goes through the string property, so the serialized text stays "On" or "Off".
                If value Then
                    EnableHomeAddress = COMMON_ON
                Else
                    EnableHomeAddress = COMMON_OFF
                End If
            End Set
        End Property

        '//    自端末にのみ送信可能なユーザー
        <XmlIgnore()> _
        Public Property IsSendAddressLimit() As Boolean
            Get
                ' The constructor value "" fails this test and reads as False.
                If SendAddressLimit = COMMON_ON Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Setting False stores "Off", which no longer equals the constructor's "" under
                ' Equals.
                If value Then
                    SendAddressLimit = COMMON_ON
                Else
                    SendAddressLimit = COMMON_OFF
                End If
            End Set
        End Property
        '//******************************************************************************************
        '//    国内ライセンス対応 END
        '//******************************************************************************************

        <XmlIgnore()> _
        Public Property IsMiddleServerUse() As Boolean
            Get
                ' Turns an empty or Nothing field into "Off" before testing, which also keeps the
                ' Equals call below off Nothing. A read therefore changes MiddleServerUse from ""
                ' to "Off" and can change a later Equals result or the XML output.
                If String.IsNullOrEmpty(Me.myMiddleServerUse) Then
                    Me.myMiddleServerUse = COMMON_OFF
                End If
                ' Ordinal comparison, so only "On" gives True.
                If Me.myMiddleServerUse.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myMiddleServerUse = COMMON_ON
                Else
                    Me.myMiddleServerUse = COMMON_OFF
                End If
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsAuthCardIDAddition() As Boolean
            Get
                ' Same empty-to-"Off" write-back as IsMiddleServerUse, on myAuthCardIDAddition.
                If String.IsNullOrEmpty(Me.myAuthCardIDAddition) Then
                    Me.myAuthCardIDAddition = COMMON_OFF
                End If
                If Me.myAuthCardIDAddition.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myAuthCardIDAddition = COMMON_ON
                Else
                    Me.myAuthCardIDAddition = COMMON_OFF
                End If
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsCountRemoteManagement() As Boolean
            Get
                ' Same empty-to-"Off" write-back, on myCountRemoteManagement.
                If String.IsNullOrEmpty(Me.myCountRemoteManagement) Then
                    Me.myCountRemoteManagement = COMMON_OFF
                End If
                If Me.myCountRemoteManagement.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myCountRemoteManagement = COMMON_ON
                Else
                    Me.myCountRemoteManagement = COMMON_OFF
                End If
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsAuthenticationCash() As Boolean
            Get
                ' Same empty-to-"Off" write-back, on myAuthenticationCash.
                If String.IsNullOrEmpty(myAuthenticationCash) Then
                    myAuthenticationCash = COMMON_OFF
                End If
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
        <XmlIgnore()> _
        Public Property IsOverWriteUserInfo() As Boolean
            Get
                ' Same empty-to-"Off" write-back, on myOverWriteUserInfo.
                If String.IsNullOrEmpty(myOverWriteUserInfo) Then
                    myOverWriteUserInfo = COMMON_OFF
                End If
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

    End Class

End Namespace
