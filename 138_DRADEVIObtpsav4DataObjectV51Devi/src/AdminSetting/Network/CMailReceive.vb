' Holds the incoming-mail settings (server, credentials, polling, MDN, SSL/TLS and auto-receive
' options) as an XML-serialisable object. Almost every value is stored as a string, including
' flags. The two nested objects, CVerificationStrength and CAutoReceiveCheck, are created per
' instance. Copy and Equals go through the same seventeen members in the same order and pass the
' nested objects to their own Copy and Equals. The XmlIgnore Is* properties give Boolean access to
' flag fields. Most of them convert "True"/"False" text, while ReplayMdn and MdnResult map to
' "On"/"Off" instead.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    <System.Xml.Serialization.XmlType(TypeName:="MailReceive")> _
    Public Class CMailReceive
        Private myEnable As String = "False"
        Private myServerType As String = ""
        Private myServerAddress As String = ""
        Private myPortNo As String = ""
        Private myUser As String = ""
        Private myPassword As String = ""
        ''' <summary>
        ''' Defaults for a new object: auto receive on, a polling interval of "15", MDN reply off, a
        ''' timeout of "30", and APOP, SSL/TLS and password disabled.
        ''' </summary>
        Private myAutoReceive As String = CStr(True)
        Private myPollingInterval As String = "15"
        ''' <summary>
        ''' Stored as "On"/"Off" rather than "True"/"False", which is why IsReplayMdn compares
        ''' against ReplayMdn_On instead of converting to Boolean.
        ''' </summary>
        Private myReplayMdn As String = CStr("Off")
        Private myTimeOut As String = CStr(ReceiveMode_30sec)
        Private myApop As String = CStr(False)
        Private myUserSslTsl As String = CStr(False)
        ''' <summary>
        ''' Created per instance so that Copy and Equals can call into the nested object without a
        ''' Nothing check.
        ''' </summary>
        Private myVerificationStrength As New CVerificationStrength
        Private mySslTslPortNo As String = ""
        Private myPasswordEnable As String = CStr(False)
        Private myMdnResult As String = CStr(MdnResult_On)
        Private myAutoReceiveCheck As New CAutoReceiveCheck

        ''' <summary>
        ''' The selectable timeout values run from 30 to 300 in steps of 30 seconds, as strings. The
        ''' setter does not check TimeOut against them.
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

        ''' <summary>
        ''' These On/Off constants are private, so outside code switches these two settings through
        ''' IsReplayMdn and IsMdnResult.
        ''' </summary>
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
        Public Property AutoReceive() As String
            Get
                Return myAutoReceive
            End Get
            Set(ByVal value As String)
                myAutoReceive = value
            End Set
        End Property
        Public Property PollingInterval() As String
            Get
                Return myPollingInterval
            End Get
            Set(ByVal value As String)
                myPollingInterval = value
            End Set
        End Property
        Public Property ReplayMdn() As String
            Get
                Return myReplayMdn
            End Get
            Set(ByVal value As String)
                myReplayMdn = value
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
        Public Property VerificationStrength() As CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal value As CVerificationStrength)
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
        Public Property AutoReceiveCheck() As CAutoReceiveCheck
            Get
                Return myAutoReceiveCheck
            End Get
            Set(ByVal value As CAutoReceiveCheck)
                myAutoReceiveCheck = value
            End Set
        End Property

        ''' <summary>
        ''' Each string is assigned straight across, while the two nested objects are replaced by
        ''' their own Copy() results. When adding a field, add it to both this method and Equals, or
        ''' copies will silently drop it or compare wrongly.
        ''' </summary>
        Public Function Copy() As CMailReceive
            Dim ret As New CMailReceive

            With ret
                .Enable = Me.Enable()
                .ServerType = Me.ServerType()
                .ServerAddress = Me.ServerAddress()
                .PortNo = Me.PortNo()
                .User = Me.User()
                .Password = Me.Password()
                .AutoReceive = Me.AutoReceive()
                .PollingInterval = Me.PollingInterval()
                .ReplayMdn = Me.ReplayMdn()
                .TimeOut = Me.TimeOut()
                .Apop = Me.Apop()
                .UserSslTsl = Me.UserSslTsl()
                .VerificationStrength = Me.VerificationStrength.Copy()
                .SslTslPortNo = Me.SslTslPortNo()
                .PasswordEnable = Me.PasswordEnable()
                .MdnResult = Me.MdnResult()
                .AutoReceiveCheck = Me.AutoReceiveCheck.Copy()
            End With

            Return ret
        End Function

        ''' <summary>
        ''' This overloads rather than overrides Object.Equals and returns False at the first
        ''' mismatch. Password is compared as well, so two settings that differ only in password are
        ''' unequal. String comparisons are ordinal and case-sensitive: "On" and "on" differ here
        ''' even though the Boolean views may treat them alike. A Nothing argument, or a member left
        ''' as Nothing on this side, throws NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMailReceive) As Boolean

            With objInfo
                If Me.Enable.Equals(.Enable) = False Then
                    Return False
                End If
                If Me.ServerType.Equals(.ServerType) = False Then
                    Return False
                End If
                If Me.ServerAddress.Equals(.ServerAddress) = False Then
                    Return False
                End If
                If Me.PortNo.Equals(.PortNo) = False Then
                    Return False
                End If
                If Me.User.Equals(.User) = False Then
                    Return False
                End If
                If Me.Password.Equals(.Password) = False Then
                    Return False
                End If
                If Me.AutoReceive.Equals(.AutoReceive) = False Then
                    Return False
                End If
                If Me.PollingInterval.Equals(.PollingInterval) = False Then
                    Return False
                End If
                If Me.ReplayMdn.Equals(.ReplayMdn) = False Then
                    Return False
                End If
                If Me.TimeOut.Equals(.TimeOut) = False Then
                    Return False
                End If
                If Me.Apop.Equals(.Apop) = False Then
                    Return False
                End If
                If Me.UserSslTsl.Equals(.UserSslTsl) = False Then
                    Return False
                End If
                If Me.VerificationStrength.Equals(.VerificationStrength) = False Then
                    Return False
                End If
                If Me.SslTslPortNo.Equals(.SslTslPortNo) = False Then
                    Return False
                End If
                If Me.PasswordEnable.Equals(.PasswordEnable) = False Then
                    Return False
                End If
                If Me.MdnResult.Equals(.MdnResult) = False Then
                    Return False
                End If
                If Me.AutoReceiveCheck.Equals(.AutoReceiveCheck) = False Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' This property and the next four convert the stored string through VB's implicit
        ''' String-to-Boolean conversion. "True"/"False" round-trip, while text such as "On" cannot
        ''' be converted and throws InvalidCastException. The setters store "True" or "False".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return myEnable
            End Get
            Set(ByVal value As Boolean)
                myEnable = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsUserSslTsl() As Boolean
            Get
                Return myUserSslTsl
            End Get
            Set(ByVal value As Boolean)
                myUserSslTsl = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsApop() As Boolean
            Get
                Return myApop
            End Get
            Set(ByVal value As Boolean)
                myApop = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAutoReceive() As Boolean
            Get
                Return myAutoReceive
            End Get
            Set(ByVal value As Boolean)
                myAutoReceive = value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPasswordEnable() As Boolean
            Get
                Return myPasswordEnable
            End Get
            Set(ByVal value As Boolean)
                myPasswordEnable = value
            End Set
        End Property
        ''' <summary>
        ''' Reads True only when the stored value equals ReplayMdn_On, so "Off", an empty string or
        ''' any other text reads False. The setter writes only "On" or "Off".
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsReplayMdn() As Boolean
            Get
                If (myReplayMdn = ReplayMdn_On) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myReplayMdn = ReplayMdn_On
                Else
                    myReplayMdn = ReplayMdn_Off
                End If
            End Set
        End Property
        ''' <summary>
        ''' Works like IsReplayMdn over the MDN result field. The field's default, MdnResult_On,
        ''' makes a new object read True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsMdnResult() As Boolean
            Get
                If (myMdnResult = MdnResult_On) Then
                    Return True
                End If
                Return False
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    myMdnResult = MdnResult_On
                Else
                    myMdnResult = MdnResult_Off
                End If
            End Set
        End Property

    End Class

End Namespace
