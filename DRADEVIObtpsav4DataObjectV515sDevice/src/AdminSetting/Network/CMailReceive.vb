' Stores the settings for fetching mail from a server as text so they serialize under a
' MailReceive element. The settings cover the server, the credentials, a polling interval, the
' SSL/TLS and APOP flags, the MDN reply choice and three nested settings objects. Flags are kept
' as strings such as "True"/"False" or "On"/"Off". XmlIgnore Boolean properties convert those same
' fields so callers can work with true and false. The constructor's values stay for any element
' absent from the XML. Copy and Equals walk all fields in declaration order, delegating to the
' nested objects' own Copy and Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType(TypeName:="MailReceive")> _
    Public Class CMailReceive
        Private myEnable As String
        Private myServerType As String
        Private myServerAddress As String
        Private myPortNo As String
        Private myUser As String
        Private myPassword As String
        Private myTimeOut As String
        ''' <summary>
        ''' Apop, UserSslTsl and PasswordEnable hold Boolean text that the matching Is properties
        ''' convert in both directions.
        ''' </summary>
        Private myApop As String
        Private myUserSslTsl As String
        Private myVerificationStrength As Parameter.CVerificationStrength
        Private mySslTslPortNo As String
        Private myPasswordEnable As String
        ''' <summary>
        ''' Holds "On" or "Off"; only the exact text "On" reads True through IsMdnResult.
        ''' </summary>
        Private myMdnResult As String
        Private myAutoReceiveCheck As Parameter.CAutoReceiveCheck
        Private myMailReceivePrint As Parameter.CMailReceivePrint

        ''' <summary>
        ''' Interval choices in seconds, 30 to 300 in steps of 30, ten values in all. The TimeOut
        ''' setter stores any text without checking it against them.
        ''' </summary>
        Public Const ReceiveMode_30sec As String = "30"
        Public Const ReceiveMode_60sec As String = "60"
        Public Const ReceiveMode_90sec As String = "90"
        Public Const ReceiveMode_120sec As String = "120"
        Public Const ReceiveMode_150sec As String = "150"
        Public Const ReceiveMode_180sec As String = "180"
        Public Const ReceiveMode_210sec As String = "210"
        Public Const ReceiveMode_240sec As String = "240"
        Public Const ReceiveMode_270sec As String = "270"
        Public Const ReceiveMode_300sec As String = "300"

        Private Const ReplayMdn_On As String = "On"
        Private Const ReplayMdn_Off As String = "Off"
        Private Const MdnResult_On As String = "On"
        Private Const MdnResult_Off As String = "Off"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        Public Property ServerType() As String
            Get
                Return myServerType
            End Get
            Set(ByVal value As String)
                myServerType = value
            End Set
        End Property

        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal value As String)
                myServerAddress = value
            End Set
        End Property

        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal value As String)
                myUser = value
            End Set
        End Property

        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property

        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property

        Public Property Apop() As String
            Get
                Return myApop
            End Get
            Set(ByVal value As String)
                myApop = value
            End Set
        End Property

        Public Property UserSslTsl() As String
            Get
                Return myUserSslTsl
            End Get
            Set(ByVal value As String)
                myUserSslTsl = value
            End Set
        End Property

        Public Property VerificationStrength() As Parameter.CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal value As Parameter.CVerificationStrength)
                myVerificationStrength = value
            End Set
        End Property

        Public Property SslTslPortNo() As String
            Get
                Return mySslTslPortNo
            End Get
            Set(ByVal value As String)
                mySslTslPortNo = value
            End Set
        End Property

        ''' <summary>
        ''' Because of XmlIgnore, PasswordEnable is neither written nor read by XmlSerializer. After
        ''' a save and reload it holds the constructor value "False" whatever it was before, yet
        ''' Copy and Equals still include it.
        ''' </summary>
        <XmlIgnore()> _
        Public Property PasswordEnable() As String
            Get
                Return myPasswordEnable
            End Get
            Set(ByVal value As String)
                myPasswordEnable = value
            End Set
        End Property

        Public Property MdnResult() As String
            Get
                Return myMdnResult
            End Get
            Set(ByVal value As String)
                myMdnResult = value
            End Set
        End Property

        Public Property AutoReceiveCheck() As Parameter.CAutoReceiveCheck
            Get
                Return myAutoReceiveCheck
            End Get
            Set(ByVal value As Parameter.CAutoReceiveCheck)
                myAutoReceiveCheck = value
            End Set
        End Property

        Public Property MailReceivePrint() As Parameter.CMailReceivePrint
            Get
                Return myMailReceivePrint
            End Get
            Set(ByVal value As Parameter.CMailReceivePrint)
                myMailReceivePrint = value
            End Set
        End Property


        ''' <summary>
        ''' Assigning the Boolean False to the String fields stores the text "False" through
        ''' implicit conversion, the same text the Is setters write.
        ''' </summary>
        Public Sub New()
            myEnable = "False"
            myServerType = String.Empty
            myServerAddress = String.Empty
            myPortNo = String.Empty
            myUser = String.Empty
            myPassword = String.Empty
            ' The default interval is the 30-second choice, "30".
            myTimeOut = ReceiveMode_30sec
            myApop = False
            myUserSslTsl = False
            myVerificationStrength = New Parameter.CVerificationStrength
            mySslTslPortNo = String.Empty
            myPasswordEnable = False
            ' Because the default is "On", IsMdnResult reads True for a new instance.
            myMdnResult = MdnResult_On
            myAutoReceiveCheck = New Parameter.CAutoReceiveCheck
            myMailReceivePrint = New Parameter.CMailReceivePrint
        End Sub

        ''' <summary>
        ''' Strings are immutable and are shared, Password included. The three nested settings
        ''' objects each go through their own Copy instead of sharing references.
        ''' </summary>
        Public Function Copy() As CMailReceive
            Dim objInfo As New CMailReceive
            With objInfo
                .Enable = Me.Enable
                .ServerType = Me.ServerType
                .ServerAddress = Me.ServerAddress
                .PortNo = Me.PortNo
                .User = Me.User
                .Password = Me.Password
                .TimeOut = Me.TimeOut
                .Apop = Me.Apop
                .UserSslTsl = Me.UserSslTsl
                .VerificationStrength = Me.VerificationStrength.Copy
                .SslTslPortNo = Me.SslTslPortNo
                .PasswordEnable = Me.PasswordEnable
                .MdnResult = Me.MdnResult
                .AutoReceiveCheck = Me.AutoReceiveCheck.Copy
                .MailReceivePrint = Me.MailReceivePrint.Copy
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Checks all fifteen fields in declaration order and returns False at the first mismatch.
        ''' Text is compared ordinally and case-sensitively: Enable "False" against "false" gives
        ''' False, though IsEnable reads both as False. objInfo and every field on both sides must
        ''' be non-null, or a NullReferenceException is thrown.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMailReceive) As Boolean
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
                If Me.AutoReceiveCheck.Equals(.AutoReceiveCheck) = False Then Return False
                If Me.MailReceivePrint.Equals(.MailReceivePrint) = False Then Return False
            End With
            Return True
        End Function

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Implicit conversion accepts "True"/"False" in any case, or a number where
                ' nonzero is True; other text such as "On" throws InvalidCastException. The setter
                ' stores "True" or "False".
                Return myEnable
            End Get
            Set(ByVal value As Boolean)
                myEnable = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsUserSslTsl() As Boolean
            Get
                ' Uses the same conversion rules as IsEnable, applied to the UserSslTsl text.
                Return myUserSslTsl
            End Get
            Set(ByVal value As Boolean)
                myUserSslTsl = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsApop() As Boolean
            Get
                ' Uses the same conversion rules as IsEnable, applied to the Apop text.
                Return myApop
            End Get
            Set(ByVal value As Boolean)
                myApop = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsPasswordEnable() As Boolean
            Get
                ' Uses the same conversion as the other flags. Since PasswordEnable is XmlIgnore,
                ' whatever is set here is lost on a save and reload.
                Return myPasswordEnable
            End Get
            Set(ByVal value As Boolean)
                myPasswordEnable = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsMdnResult() As Boolean
            Get
                ' Requires an exact match: "on", "ON", an empty string or any other text reads
                ' False.
                If myMdnResult = MdnResult_On Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes only "On" or "Off", so after a set the getter reads back the value that
                ' was set.
                If value Then
                    myMdnResult = MdnResult_On
                Else
                    myMdnResult = MdnResult_Off
                End If
            End Set
        End Property

    End Class
End Namespace
