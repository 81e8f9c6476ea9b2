' Holds the mail-receive settings record that XmlSerializer reads and writes under the type name
' MailReceive. Flags and numbers are stored as text, and three sub-settings are nested objects.
' The constructor fills defaults so no member starts as Nothing. Copy builds a new instance and
' copies each member, passing the nested objects through their own Copy. Equals walks the same
' members in the same order and returns False at the first mismatch. The Is… properties at the end
' are Boolean views over the text flags, kept out of the XML so each setting is written once.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' MailReceive情報
    ''' </summary>
    <XmlType("MailReceive")> _
    Public Class CMailReceive

#Region "定数定義"
        ''' <summary>
        ''' The ten ReceiveMode texts run from 30 to 300 seconds in steps of 30 and are what TimeOut
        ''' holds. The TimeOut setter accepts any string, so keeping to this list is left to
        ''' callers.
        ''' </summary>
        Public Const ReceiveMode_30sec As String = "30" ' [XMLValue]30sec
        Public Const ReceiveMode_60sec As String = "60" ' [XMLValue]60sec
        Public Const ReceiveMode_90sec As String = "90" ' [XMLValue]90sec
        Public Const ReceiveMode_120sec As String = "120" ' [XMLValue]120sec
        Public Const ReceiveMode_150sec As String = "150" ' [XMLValue]150sec
        Public Const ReceiveMode_180sec As String = "180" ' [XMLValue]180sec
        Public Const ReceiveMode_210sec As String = "210" ' [XMLValue]210sec
        Public Const ReceiveMode_240sec As String = "240" ' [XMLValue]240sec
        Public Const ReceiveMode_270sec As String = "270" ' [XMLValue]270sec
        Public Const ReceiveMode_300sec As String = "300" ' [XMLValue]300sec
        ''' <summary>
        ''' IsMdnResult and the constructor use this pair, so MdnResult is stored as "On" or "Off"
        ''' rather than the "True"/"False" text the other flags here use.
        ''' </summary>
        Private Const ReplayMdn_On As String = "On"
        Private Const ReplayMdn_Off As String = "Off"
        Private Const MdnResult_On As String = "On"
        Private Const MdnResult_Off As String = "Off"
#End Region

#Region "メンバー変数定義"
        ''' <summary>
        ''' Enable, Apop, UserSslTsl and PasswordEnable hold Boolean text that the Is… getters pass
        ''' through CBool. Stored text CBool cannot parse, such as "Yes", makes those getters throw
        ''' InvalidCastException.
        ''' </summary>
        Private myEnable As String
        Private myServerType As String
        Private myServerAddress As String
        Private myPortNo As String
        Private myUser As String
        Private myPassword As String
        Private myTimeOut As String
        Private myApop As String
        Private myUserSslTsl As String
        ''' <summary>
        ''' VerificationStrength, AutoReceiveCheck and MailReceivePrint are object references that
        ''' Copy and Equals call into directly. Assigning Nothing through their setters makes those
        ''' two methods throw NullReferenceException.
        ''' </summary>
        Private myVerificationStrength As CVerificationStrength
        Private mySslTslPortNo As String
        ''' <summary>
        ''' PasswordEnable is the only accessor in the XML region marked XmlIgnore, so serialization
        ''' never writes it and a deserialized object keeps the constructor's "False". Copy and
        ''' Equals still carry it and compare it.
        ''' </summary>
        Private myPasswordEnable As String
        Private myMdnResult As String
        Private myAutoReceiveCheck As CAutoReceiveCheck
        Private myMailReceivePrint As CMailReceivePrint '[Mail Receive] Print.
#End Region

#Region "To use for XML - Accessors"
        ''' <summary>Enable</summary>
        ''' <value>.</value>
        ''' <returns>.</returns>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        ''' <summary>Server type</summary>
        ''' <value>.</value>
        ''' <returns>.</returns>
        Public Property ServerType() As String
            Get
                Return myServerType
            End Get
            Set(ByVal Value As String)
                myServerType = Value
            End Set
        End Property
        ''' <summary>Server address</summary>
        ''' <value>.</value>
        ''' <returns>.</returns>
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property
        ''' <summary>Port No.</summary>
        ''' <value>.</value>
        ''' <returns>.</returns>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property
        ''' <summary>User</summary>
        ''' <value>.</value>
        ''' <returns>.</returns>
        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal Value As String)
                myUser = Value
            End Set
        End Property
        ''' <summary>Password</summary>
        ''' <value>.</value>
        ''' <returns>.</returns>
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property
        ''' <summary>TimeOut</summary>
        ''' <value>.</value>
        ''' <returns>.</returns>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property
        ''' <summary>APOP</summary>
        ''' <value>.</value>
        ''' <returns>.</returns>
        Public Property Apop() As String
            Get
                Return myApop
            End Get
            Set(ByVal Value As String)
                myApop = Value
            End Set
        End Property
        ''' <summary>UserSslTsl</summary>
        ''' <value>.</value>
        ''' <returns>.</returns>
        Public Property UserSslTsl() As String
            Get
                Return myUserSslTsl
            End Get
            Set(ByVal Value As String)
                myUserSslTsl = Value
            End Set
        End Property
        ''' <summary>VerificationStrength</summary>
        ''' <value>.</value>
        ''' <returns>.</returns>
        Public Property VerificationStrength() As CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal Value As CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property
        ''' <summary>SslTslPortNo</summary>
        ''' <value>.</value>
        ''' <returns>.</returns>
        Public Property SslTslPortNo() As String
            Get
                Return mySslTslPortNo
            End Get
            Set(ByVal Value As String)
                mySslTslPortNo = Value
            End Set
        End Property
        ''' <summary>PasswordEnable</summary>
        ''' <value>.</value>
        ''' <returns>.</returns>
        <XmlIgnore()> _
        Public Property PasswordEnable() As String
            Get
                Return myPasswordEnable
            End Get
            Set(ByVal Value As String)
                myPasswordEnable = Value
            End Set
        End Property
        ''' <summary>MDN Result</summary>
        ''' <value>.</value>
        ''' <returns>.</returns>
        Public Property MdnResult() As String
            Get
                Return myMdnResult
            End Get
            Set(ByVal Value As String)
                myMdnResult = Value
            End Set
        End Property
        ''' <summary>AutoReceiveCheck</summary>
        ''' <value>.</value>
        Public Property AutoReceiveCheck() As CAutoReceiveCheck
            Get
                Return myAutoReceiveCheck
            End Get
            Set(ByVal Value As CAutoReceiveCheck)
                myAutoReceiveCheck = Value
            End Set
        End Property
        ''' <summary>Print.</summary>
        Public Property MailReceivePrint() As CMailReceivePrint
            Get
                Return myMailReceivePrint
            End Get
            Set(ByVal Value As CMailReceivePrint)
                myMailReceivePrint = Value
            End Set
        End Property
#End Region

#Region "Function - Copy"
        ''' <summary>
        ''' Every string field gets a value and every nested member a fresh instance, because Copy
        ''' and Equals dereference each member without checks. Booleans go in through CStr(False),
        ''' giving "False", the same text the Is… setters write.
        ''' </summary>
        Public Sub New()
            Me.myEnable = "False"
            Me.myServerType = ""
            Me.myServerAddress = ""
            Me.myPortNo = ""
            Me.myUser = ""
            Me.myPassword = ""
            Me.myTimeOut = ReceiveMode_30sec
            Me.myApop = CStr(False)
            Me.myUserSslTsl = CStr(False)
            Me.myVerificationStrength = New CVerificationStrength
            Me.mySslTslPortNo = ""
            Me.myPasswordEnable = CStr(False)
            ' MdnResult starts as "On", so IsMdnResult reads True on a new object.
            Me.myMdnResult = ReplayMdn_On
            Me.myAutoReceiveCheck = New CAutoReceiveCheck
            Me.myMailReceivePrint = New CMailReceivePrint
        End Sub
        ''' <summary>Copy</summary>
        ''' <returns>.</returns>
        ''' <remarks>Device.AdminSetting.Network.CMailReceive</remarks>
        Public Function Copy() As CMailReceive
            ' The target is built with New, so the constructor's nested defaults exist first and
            ' are then replaced below. Strings cannot change in place, so assigning them directly
            ' is enough.
            Dim [myClass] As New CMailReceive
            With [myClass]
                .Enable = Me.Enable
                .ServerType = Me.ServerType
                .ServerAddress = Me.ServerAddress
                .PortNo = Me.PortNo
                .User = Me.User
                .Password = Me.Password
                .TimeOut = Me.TimeOut
                .Apop = Me.Apop
                .UserSslTsl = Me.UserSslTsl
                ' Nested settings go through their own Copy instead of being assigned by
                ' reference, so the result gets whatever that Copy returns rather than Me's
                ' instance.
                .VerificationStrength = Me.VerificationStrength.Copy
                .SslTslPortNo = Me.SslTslPortNo
                .PasswordEnable = Me.PasswordEnable
                .MdnResult = Me.MdnResult
                .AutoReceiveCheck = Me.AutoReceiveCheck.Copy
                .MailReceivePrint = Me.MailReceivePrint.Copy
            End With
            Return [myClass]
        End Function
        ''' <summary>compares object.</summary>
        ''' <returns>.</returns>
        ''' <remarks>Device.AdminSetting.Network.CMailReceive</remarks>
        Public Function Equals(ByVal objInfo As CMailReceive) As Boolean
            ' String members are compared with String.Equals, which is ordinal and case-sensitive,
            ' so "true" and "True" differ here even though both read True through IsEnable. A
            ' Nothing objInfo, or a Nothing member on Me, throws NullReferenceException. A Nothing
            ' string member on objInfo only gives False. The parameter is typed CMailReceive and
            ' the method is not an override of Object.Equals, so calls made through an Object
            ' reference do not reach it.
            With objInfo
                If Me.Enable.Equals(.Enable) = False Then Return False
                If Me.ServerType.Equals(.ServerType) = False Then Return False
                If Me.ServerAddress.Equals(.ServerAddress) = False Then Return False
                If Me.PortNo.Equals(.PortNo) = False Then Return False
                If Me.User.Equals(.User) = False Then Return False
                If Me.Password.Equals(.Password) = False Then Return False
                If Me.TimeOut.Equals(.TimeOut) = False Then Return False
                If Me.Apop.Equals(.Apop) = False Then Return False
                If Me.UserSslTsl.Equals(.UserSslTsl) = False Then Return False
                If Me.VerificationStrength.Equals(.VerificationStrength) = False Then Return False
                If Me.SslTslPortNo.Equals(.SslTslPortNo) = False Then Return False
                If Me.PasswordEnable.Equals(.PasswordEnable) = False Then Return False
                If Me.MdnResult.Equals(.MdnResult) = False Then Return False
                ' Nested settings decide equality through their own Equals.
                If Me.AutoReceiveCheck.Equals(.AutoReceiveCheck) = False Then Return False
                If Me.MailReceivePrint.Equals(.MailReceivePrint) = False Then Return False
            End With
            Return True
        End Function
#End Region

#Region "Property - Other"
        ''' <summary>
        ''' CBool accepts "True"/"False" in any letter case and also numeric text, where "0" gives
        ''' False and other numbers give True. The setter assigns a Boolean to the String field,
        ''' which stores "True" or "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnable = Value
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsUserSslTsl() As Boolean
            Get
                Return CBool(Me.myUserSslTsl)
            End Get
            Set(ByVal Value As Boolean)
                Me.myUserSslTsl = Value
            End Set
        End Property
        <XmlIgnore()> _
        Public Property IsApop() As Boolean
            Get
                Return CBool(Me.myApop)
            End Get
            Set(ByVal Value As Boolean)
                Me.myApop = Value
            End Set
        End Property
        ''' <summary>
        ''' This writes the field even though PasswordEnable is kept out of the XML. A value set
        ''' here survives Copy but is lost on a serialize and deserialize round trip.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsPasswordEnable() As Boolean
            Get
                Return CBool(Me.myPasswordEnable)
            End Get
            Set(ByVal Value As Boolean)
                Me.myPasswordEnable = Value
            End Set
        End Property
        ''' <summary>
        ''' This compares against "On" instead of using CBool, so stored "True" reads False, as does
        ''' "Off" or any other text. The setter only ever writes "On" or "Off".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsMdnResult() As Boolean
            Get
                If Me.myMdnResult = ReplayMdn_On Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    Me.myMdnResult = ReplayMdn_On
                Else
                    Me.myMdnResult = ReplayMdn_Off
                End If
            End Set
        End Property
#End Region

    End Class
End Namespace
