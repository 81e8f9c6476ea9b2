' Holds the mail-receive part of the network admin settings as an XML-serializable object: server
' type, address, ports, credentials, timeout, flags and three nested parameter objects. Every flag
' is kept as text. The XmlIgnore Is* properties turn that text into Booleans and back, so the XML
' only ever carries the strings. The constructor fills in defaults, and Copy produces a clone
' whose nested objects are copied through their own Copy methods. Equals compares every field,
' including Password and PasswordEnable, and returns False at the first difference.
Namespace AdminSetting.Network

    <System.Xml.Serialization.XmlType("MailReceive")> _
    Public Class CMailReceive
        Private myEnable As String
        Private myServerType As String
        Private myServerAddress As String
        Private myPortNo As String
        Private myUser As String
        Private myPassword As String
        ''' <summary>
        ''' Defaults to ReceiveMode_30sec, but the setter accepts any text.
        ''' </summary>
        Private myTimeOut As String
        Private myApop As String
        Private myUserSslTsl As String
        Private myVerificationStrength As Parameter.CVerificationStrength
        Private mySslTslPortNo As String

        ''' <summary>
        ''' This field is kept out of the XML by its property's XmlIgnore, but it is still copied by
        ''' Copy and compared by Equals.
        ''' </summary>
        Private myPasswordEnable As String

        ''' <summary>
        ''' Holds "On" or "Off" text. Only the exact text "On" makes IsMdnResult return True.
        ''' </summary>
        Private myMdnResult As String

        Private myAutoReceiveCheck As Parameter.CAutoReceiveCheck
        Private myMailReceivePrint As Parameter.CMailReceivePrint

        ''' <summary>
        ''' Timeout choices run from 30 to 300 seconds in steps of 30. They are kept as the text
        ''' that is written into TimeOut.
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

        Private Const ReplayMdn_On As String = "On"     'Ver.1.0対応
        Private Const ReplayMdn_Off As String = "Off"   'Ver.1.0対応

        Private Const MdnResult_On As String = "On"     'Ver.1.0対応
        Private Const MdnResult_Off As String = "Off"   'Ver.1.0対応

        Public Property Enable() As String
            Get
                Enable = myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property ServerType() As String
            Get
                ServerType = myServerType
            End Get
            Set(ByVal Value As String)
                myServerType = Value
            End Set
        End Property
        Public Property ServerAddress() As String
            Get
                ServerAddress = myServerAddress
            End Get
            Set(ByVal Value As String)
                myServerAddress = Value
            End Set
        End Property
        Public Property PortNo() As String
            Get
                PortNo = myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property
        Public Property User() As String
            Get
                User = myUser
            End Get
            Set(ByVal Value As String)
                myUser = Value
            End Set
        End Property
        Public Property Password() As String
            Get
                Password = myPassword
            End Get
            Set(ByVal Value As String)
                myPassword = Value
            End Set
        End Property
        Public Property TimeOut() As String
            Get
                TimeOut = myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property
        Public Property Apop() As String
            Get
                Apop = myApop
            End Get
            Set(ByVal Value As String)
                myApop = Value
            End Set
        End Property
        Public Property UserSslTsl() As String
            Get
                UserSslTsl = myUserSslTsl
            End Get
            Set(ByVal Value As String)
                myUserSslTsl = Value
            End Set
        End Property
        Public Property VerificationStrength() As Parameter.CVerificationStrength
            Get
                VerificationStrength = myVerificationStrength
            End Get
            Set(ByVal Value As Parameter.CVerificationStrength)
                myVerificationStrength = Value
            End Set
        End Property
        Public Property SslTslPortNo() As String
            Get
                SslTslPortNo = mySslTslPortNo
            End Get
            Set(ByVal Value As String)
                mySslTslPortNo = Value
            End Set
        End Property
        ''' <summary>
        ''' XmlSerializer builds objects through the parameterless constructor and skips XmlIgnore
        ''' members. A deserialized object therefore keeps the constructor's "False" here, whatever
        ''' the serialized object held.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property PasswordEnable() As String
            Get
                PasswordEnable = myPasswordEnable
            End Get
            Set(ByVal Value As String)
                myPasswordEnable = Value
            End Set
        End Property
        ' Ver.1.0対応 ↓
        Public Property MdnResult() As String
            Get
                MdnResult = myMdnResult
            End Get
            Set(ByVal Value As String)
                myMdnResult = Value
            End Set
        End Property
        ' Ver.1.0対応 ↑
        Public Property AutoReceiveCheck() As Parameter.CAutoReceiveCheck
            Get
                AutoReceiveCheck = myAutoReceiveCheck
            End Get
            Set(ByVal Value As Parameter.CAutoReceiveCheck)
                myAutoReceiveCheck = Value
            End Set
        End Property
        Public Property MailReceivePrint() As Parameter.CMailReceivePrint
            Get
                MailReceivePrint = myMailReceivePrint
            End Get
            Set(ByVal Value As Parameter.CMailReceivePrint)
                myMailReceivePrint = Value
            End Set
        End Property

        Public Sub New()
            myEnable = "False"
            myServerType = ""
            myServerAddress = ""
            myPortNo = ""
            myUser = ""
            myPassword = ""
            ' TimeOut starts as "30", the first of the ReceiveMode choices.
            myTimeOut = ReceiveMode_30sec
            ' Assigning the Boolean False to a String field stores the text "False", which is what
            ' CBool in IsApop expects. The same applies to myUserSslTsl and myPasswordEnable
            ' below.
            myApop = False
            myUserSslTsl = False
            myVerificationStrength = New Parameter.CVerificationStrength()
            mySslTslPortNo = ""

            myPasswordEnable = False

            ' Ver.1.0対応 ↓
            myMdnResult = MdnResult_On
            ' Ver.1.0対応 ↑

            myAutoReceiveCheck = New Parameter.CAutoReceiveCheck()
            myMailReceivePrint = New Parameter.CMailReceivePrint()
        End Sub

        ''' <summary>
        ''' Strings are shared as they are, since they cannot change. VerificationStrength,
        ''' AutoReceiveCheck and MailReceivePrint are copied through their own Copy, so the clone
        ''' does not share those objects. If any of them is Nothing, this throws
        ''' NullReferenceException.
        ''' </summary>
        Public Function Copy() As CMailReceive

            Dim objInfo As New CMailReceive
            With objInfo
                .Enable = Enable
                .ServerType = ServerType
                .ServerAddress = ServerAddress
                .PortNo = PortNo
                .User = User
                .Password = Password
                .TimeOut = TimeOut
                .Apop = Apop
                .UserSslTsl = UserSslTsl
                .VerificationStrength = VerificationStrength.Copy
                .SslTslPortNo = SslTslPortNo

                .PasswordEnable = PasswordEnable

                ' Ver.1.0対応 ↓
                .MdnResult = MdnResult
                ' Ver.1.0対応 ↑

                .AutoReceiveCheck = AutoReceiveCheck.Copy
                .MailReceivePrint = MailReceivePrint.Copy
            End With

            Copy = objInfo

        End Function
        ''' <summary>
        ''' This is an overload taking a CMailReceive, not an override of Object.Equals. Strings
        ''' compare ordinally and case-sensitively, so "false" and "False" count as different even
        ''' though IsEnable reads both as False. A Nothing argument, or a Nothing field on this
        ''' instance, throws NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CMailReceive) As Boolean

            With objInfo
                If Enable.Equals(.Enable) = False Then
                    Return False
                ElseIf ServerType.Equals(.ServerType) = False Then
                    Return False
                ElseIf ServerAddress.Equals(.ServerAddress) = False Then
                    Return False
                ElseIf PortNo.Equals(.PortNo) = False Then
                    Return False
                ElseIf User.Equals(.User) = False Then
                    Return False
                ElseIf Password.Equals(.Password) = False Then
                    Return False
                ElseIf TimeOut.Equals(.TimeOut) = False Then
                    Return False
                ElseIf Apop.Equals(.Apop) = False Then
                    Return False
                ElseIf UserSslTsl.Equals(.UserSslTsl) = False Then
                    Return False
                ElseIf VerificationStrength.Equals(.VerificationStrength) = False Then
                    Return False
                ElseIf SslTslPortNo.Equals(.SslTslPortNo) = False Then
                    Return False

                ElseIf PasswordEnable.Equals(.PasswordEnable) = False Then
                    Return False

                    ' Ver.1.0対応 ↓
                ElseIf MdnResult.Equals(.MdnResult) = False Then
                    Return False
                    ' Ver.1.0対応 ↑

                ElseIf AutoReceiveCheck.Equals(.AutoReceiveCheck) = False Then
                    Return False
                ElseIf MailReceivePrint.Equals(.MailReceivePrint) = False Then
                    Return False
                End If
            End With

            Equals = True

        End Function

        ''' <summary>
        ''' CBool accepts "True" or "False" in any case, or numeric text. Any other value in Enable,
        ''' including an empty string, makes this getter throw InvalidCastException.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                IsEnable = CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' The Boolean is converted implicitly to "True" or "False". IsUserSslTsl, IsApop
                ' and IsPasswordEnable below work the same way on their own fields.
                myEnable = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsUserSslTsl() As Boolean
            Get
                IsUserSslTsl = CBool(myUserSslTsl)
            End Get
            Set(ByVal Value As Boolean)
                myUserSslTsl = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsApop() As Boolean
            Get
                IsApop = CBool(myApop)
            End Get
            Set(ByVal Value As Boolean)
                myApop = Value
            End Set
        End Property
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPasswordEnable() As Boolean
            Get
                IsPasswordEnable = CBool(myPasswordEnable)
            End Get
            Set(ByVal Value As Boolean)
                myPasswordEnable = Value
            End Set
        End Property

        ' Ver.1.0対応 ↓
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsMdnResult() As Boolean
            Get
                If myMdnResult = MdnResult_On Then
                    IsMdnResult = True
                Else
                    IsMdnResult = False
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    myMdnResult = MdnResult_On
                Else
                    myMdnResult = MdnResult_Off
                End If
            End Set
        End Property
        ' Ver.1.0対応 ↑
    End Class
End Namespace
