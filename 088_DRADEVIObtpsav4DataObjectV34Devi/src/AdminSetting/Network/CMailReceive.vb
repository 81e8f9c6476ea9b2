Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' Mail Receive -  Class
    ''' </summary>
    <XmlType(TypeName:="MailReceive")> _
    Public Class CMailReceive
        ''' <summary>
        '''  Enable Mail Receive Function(True/False).
        ''' </summary>
        Private myEnable As String
        ''' <summary>
        '''  Enable Mail Receive Function(True/False).
        ''' </summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Select the type of receipt(POP3/IMAP4)
        ''' </summary>
        Private myServerType As String
        ''' <summary>
        ''' Select the type of receipt(POP3/IMAP4)
        ''' </summary>
        Public Property ServerType() As String
            Get
                Return myServerType
            End Get
            Set(ByVal value As String)
                myServerType = value
            End Set
        End Property

        ''' <summary>
        ''' POP3 server address
        ''' </summary>
        Private myServerAddress As String
        ''' <summary>
        ''' POP3 server address
        ''' </summary>
        Public Property ServerAddress() As String
            Get
                Return Me.myServerAddress
            End Get
            Set(ByVal value As String)
                Me.myServerAddress = value
            End Set
        End Property

        ''' <summary>
        ''' Port number
        ''' </summary>
        Private myPortNo As String
        ''' <summary>
        ''' Port number
        ''' </summary>
        Public Property PortNo() As String
            Get
                Return Me.myPortNo
            End Get
            Set(ByVal value As String)
                Me.myPortNo = value
            End Set
        End Property

        ''' <summary>
        ''' User name
        ''' </summary>
        Private myUser As String
        ''' <summary>
        ''' User name
        ''' </summary>
        Public Property User() As String
            Get
                Return Me.myUser
            End Get
            Set(ByVal value As String)
                Me.myUser = value
            End Set
        End Property

        ''' <summary>
        ''' Password
        ''' </summary>
        Private myPassword As String
        ''' <summary>
        ''' Password
        ''' </summary>
        Public Property Password() As String
            Get
                Return Me.myPassword
            End Get
            Set(ByVal value As String)
                Me.myPassword = value
            End Set
        End Property

        ''' <summary>
        ''' Set Automatic Receipt from the mail server(True/False)
        ''' </summary>
        Private myAutoReceive As String
        ''' <summary>
        ''' Set Automatic Receipt from the mail server(True/False)
        ''' </summary>
        Public Property AutoReceive() As String
            Get
                Return Me.myAutoReceive
            End Get
            Set(ByVal value As String)
                Me.myAutoReceive = value
            End Set
        End Property

        ''' <summary>
        ''' Set the polling interval time (in minutes) to check whether a message can be received from the mail server
        ''' </summary>
        Private myPollingInterval As String
        ''' <summary>
        ''' Set the polling interval time (in minutes) to check whether a message can be received from the mail server
        ''' </summary>
        Public Property PollingInterval() As String
            Get
                Return Me.myPollingInterval
            End Get
            Set(ByVal value As String)
                Me.myPollingInterval = value
            End Set
        End Property

        ''' <summary>
        ''' Reply to Mail Delivery Notification (MDN) requests received from the mail server(On/Off)
        ''' </summary>
        Private myReplayMdn As String
        ''' <summary>
        ''' Reply to Mail Delivery Notification (MDN) requests received from the mail server(On/Off)
        ''' </summary>
        Public Property ReplayMdn() As String
            Get
                Return myReplayMdn
            End Get
            Set(ByVal value As String)
                myReplayMdn = value
            End Set
        End Property

        ''' <summary>
        ''' Time Out setting.
        ''' </summary>
        Private myTimeOut As String
        ''' <summary>
        ''' Time Out setting.
        ''' </summary>
        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal value As String)
                Me.myTimeOut = value
            End Set
        End Property

        ''' <summary>
        ''' Enable the APOP function(True/False)
        ''' </summary>
        Private myApop As String
        ''' <summary>
        ''' Enable the APOP function(True/False)
        ''' </summary>
        Public Property Apop() As String
            Get
                Return Me.myApop
            End Get
            Set(ByVal value As String)
                Me.myApop = value
            End Set
        End Property

        ''' <summary>
        ''' Connection to the server when using SSL/TLS(True/False)
        ''' </summary>
        Private myUserSslTsl As String
        ''' <summary>
        ''' Connection to the server when using SSL/TLS(True/False)
        ''' </summary>
        Public Property UserSslTsl() As String
            Get
                Return Me.myUserSslTsl
            End Get
            Set(ByVal value As String)
                Me.myUserSslTsl = value
            End Set
        End Property

        ''' <summary>
        ''' Setting of the port number to be used at the time of SSL/TLS communication
        ''' </summary>
        Private mySslTslPortNo As String
        ''' <summary>
        ''' Setting of the port number to be used at the time of SSL/TLS communication
        ''' </summary>
        Public Property SslTslPortNo() As String
            Get
                Return mySslTslPortNo
            End Get
            Set(ByVal value As String)
                mySslTslPortNo = value
            End Set
        End Property

        ''' <summary>
        ''' Password setting for the mail server(True/False)
        ''' </summary>
        Private myPasswordEnable As String
        ''' <summary>
        ''' Password setting for the mail server(True/False)
        ''' </summary>
        Public Property PasswordEnable() As String
            Get
                Return Me.myPasswordEnable
            End Get
            Set(ByVal value As String)
                Me.myPasswordEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Reply MDN setting value "On"
        ''' </summary>
        Private Const ReplayMdn_On As String = "On"
        ''' <summary>
        ''' Reply MDN setting value "Off"
        ''' </summary>
        Private Const ReplayMdn_Off As String = "Off"
        ''' <summary>
        ''' MDN result setting value "On"
        ''' </summary>
        Private Const MdnResult_On As String = "On"
        ''' <summary>
        ''' MDN result setting value "Off"
        ''' </summary>
        Private Const MdnResult_Off As String = "Off"
        ''' <summary>
        ''' Include the result when sending the MDN(On/Off)
        ''' </summary>
        Private myMdnResult As String
        ''' <summary>
        ''' Include the result when sending the MDN(On/Off)
        ''' </summary>
        Public Property MdnResult() As String
            Get
                Return Me.myMdnResult
            End Get
            Set(ByVal value As String)
                Me.myMdnResult = value
            End Set
        End Property

        ''' <summary>
        ''' Execute automatic reception on separate days of the week(APOP).
        ''' </summary>
        Private myAutoReceiveCheck As Parameter.CAutoReceiveCheck
        ''' <summary>
        ''' Execute automatic reception on separate days of the week(APOP).
        ''' </summary>
        Public Property AutoReceiveCheck() As Parameter.CAutoReceiveCheck
            Get
                Return Me.myAutoReceiveCheck
            End Get
            Set(ByVal value As Parameter.CAutoReceiveCheck)
                Me.myAutoReceiveCheck = value
            End Set
        End Property

        ''' <summary>
        ''' Time Out Mode 30 seconds.
        ''' </summary>
        Public Const ReceiveMode_30sec As String = "30"
        ''' <summary>
        ''' Time Out Mode 60 seconds.
        ''' </summary>
        Public Const ReceiveMode_60sec As String = "60"
        ''' <summary>
        ''' Time Out Mode 90 seconds.
        ''' </summary>
        Public Const ReceiveMode_90sec As String = "90"
        ''' <summary>
        ''' Time Out Mode 120 seconds.
        ''' </summary>
        Public Const ReceiveMode_120sec As String = "120"
        ''' <summary>
        ''' Time Out Mode 150 seconds.
        ''' </summary>
        Public Const ReceiveMode_150sec As String = "150"
        ''' <summary>
        ''' Time Out Mode 180 seconds.
        ''' </summary>
        Public Const ReceiveMode_180sec As String = "180"
        ''' <summary>
        ''' Time Out Mode 210 seconds.
        ''' </summary>
        Public Const ReceiveMode_210sec As String = "210"
        ''' <summary>
        ''' Time Out Mode 240 seconds.
        ''' </summary>
        Public Const ReceiveMode_240sec As String = "240"
        ''' <summary>
        ''' Time Out Mode 270 seconds.
        ''' </summary>
        Public Const ReceiveMode_270sec As String = "270"
        ''' <summary>
        ''' Time Out Mode 300 seconds.
        ''' </summary>
        Public Const ReceiveMode_300sec As String = "300"

        ''' <summary>
        ''' Defaults: receiving off, no server set, automatic receipt on, polling every 15 minutes,
        ''' 30-second timeout, MDN reply off, MDN result on, APOP, SSL/TLS and password off.
        ''' </summary>
        Public Sub New()
            myEnable = Boolean.FalseString
            With Me
                ' Text fields start empty rather than Nothing, so every .Equals call in Equals has
                ' an object to run on.
                .myServerType = String.Empty
                .myServerAddress = String.Empty
                .myPortNo = String.Empty
                .myUser = String.Empty
                .myPassword = String.Empty
                .myAutoReceive = Boolean.TrueString
                ' PollingInterval is in minutes, while TimeOut is in seconds. Both are stored as
                ' text, so "15" and "015" count as different values.
                .myPollingInterval = "15"
                ' ReplayMdn and MdnResult use "On"/"Off", not "True"/"False" like the other flags.
                ' Their constants are private, so outside code must use the IsReplayMdn and
                ' IsMdnResult views or the literal text.
                .myReplayMdn = ReplayMdn_Off
                ' TimeOut takes one of the ReceiveMode_ values: ten choices from 30 to 300 seconds
                ' in steps of 30.
                .myTimeOut = ReceiveMode_30sec
                .myApop = Boolean.FalseString
                .myUserSslTsl = Boolean.FalseString
                .mySslTslPortNo = String.Empty
                .myPasswordEnable = Boolean.FalseString
                .myMdnResult = MdnResult_On
                ' AutoReceiveCheck is created here because Copy and Equals call into it with no
                ' null check.
                .myAutoReceiveCheck = New Parameter.CAutoReceiveCheck
            End With
        End Sub

        ''' <summary>
        ''' Copy properties from one class to another
        ''' </summary>
        ''' <returns>CMailReceive object</returns>
        Public Function Copy() As CMailReceive
            'Create an instance of the class.
            Dim objInfo As New CMailReceive
            ' Every field is carried over, including User and Password. The clone holds the same
            ' credentials as this object.
            With objInfo
                .Enable = Me.Enable
                .ServerType = Me.ServerType
                .ServerAddress = Me.ServerAddress
                .PortNo = Me.PortNo
                .User = Me.User
                .Password = Me.Password
                .AutoReceive = Me.AutoReceive
                .PollingInterval = Me.PollingInterval
                .ReplayMdn = Me.ReplayMdn
                .TimeOut = Me.TimeOut
                .Apop = Me.Apop
                .UserSslTsl = Me.UserSslTsl
                .SslTslPortNo = Me.SslTslPortNo
                .PasswordEnable = Me.PasswordEnable
                .MdnResult = Me.MdnResult
                ' The only nested object, copied through its own Copy so the clone does not share
                ' it.
                .AutoReceiveCheck = Me.AutoReceiveCheck.Copy
            End With
            'Return result
            Return objInfo
        End Function

        ''' <summary>
        ''' Compare properties of one class to another
        ''' </summary>
        ''' <returns>Boolean, True - all properties of 2 class are equal, False - several properties differ</returns>
        Public Function Equals(ByVal objInfo As CMailReceive) As Boolean
            ' Sixteen checks run in order, and the first difference returns False. Password takes
            ' part, so two settings that differ only in password are unequal. Comparison is
            ' ordinal and case-sensitive. A Nothing argument throws NullReferenceException.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.ServerType.Equals(.ServerType) Then Return False
                If Not Me.ServerAddress.Equals(.ServerAddress) Then Return False
                If Not Me.PortNo.Equals(.PortNo) Then Return False
                If Not Me.User.Equals(.User) Then Return False
                If Not Me.Password.Equals(.Password) Then Return False
                If Not Me.AutoReceive.Equals(.AutoReceive) Then Return False
                If Not Me.PollingInterval.Equals(.PollingInterval) Then Return False
                If Not Me.ReplayMdn.Equals(.ReplayMdn) Then Return False
                If Not Me.TimeOut.Equals(.TimeOut) Then Return False
                If Not Me.Apop.Equals(.Apop) Then Return False
                If Not Me.UserSslTsl.Equals(.UserSslTsl) Then Return False
                If Not Me.SslTslPortNo.Equals(.SslTslPortNo) Then Return False
                If Not Me.PasswordEnable.Equals(.PasswordEnable) Then Return False
                If Not Me.MdnResult.Equals(.MdnResult) Then Return False
                If Not Me.AutoReceiveCheck.Equals(.AutoReceiveCheck) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' Boolean view of Enable, not serialized. Reading throws InvalidCastException for text
        ''' that does not convert, such as an empty string. Writing stores "True" or "False".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Boolean view of UserSslTsl, with the same conversion rules as IsEnable.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsUserSslTsl() As Boolean
            Get
                Return Me.myUserSslTsl
            End Get
            Set(ByVal Value As Boolean)
                Me.myUserSslTsl = Value
            End Set
        End Property

        ''' <summary>
        ''' Boolean view of Apop, with the same conversion rules as IsEnable.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsApop() As Boolean
            Get
                Return Me.myApop
            End Get
            Set(ByVal Value As Boolean)
                Me.myApop = Value
            End Set
        End Property

        ''' <summary>
        ''' Boolean view of AutoReceive. The default is "True", so a new object reads True.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsAutoReceive() As Boolean
            Get
                Return Me.myAutoReceive
            End Get
            Set(ByVal Value As Boolean)
                Me.myAutoReceive = Value
            End Set
        End Property

        ''' <summary>
        ''' Boolean view of PasswordEnable, with the same conversion rules as IsEnable.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsPasswordEnable() As Boolean
            Get
                Return Me.myPasswordEnable
            End Get
            Set(ByVal Value As Boolean)
                Me.myPasswordEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Unlike the views above, this one never throws. Only the exact text "On" reads as True,
        ''' and "on", empty or any other text reads as False.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsReplayMdn() As Boolean
            Get
                If myReplayMdn = ReplayMdn_On Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Writes only "On" or "Off", so values set through this property always read back
                ' the same.
                If Value Then
                    Me.myReplayMdn = ReplayMdn_On
                Else
                    Me.myReplayMdn = ReplayMdn_Off
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same rule as IsReplayMdn: only the exact text "On" reads as True, and the setter writes
        ''' "On" or "Off".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsMdnResult() As Boolean
            Get
                If myMdnResult = MdnResult_On Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    Me.myMdnResult = MdnResult_On
                Else
                    Me.myMdnResult = MdnResult_Off
                End If
            End Set
        End Property
    End Class
End Namespace
