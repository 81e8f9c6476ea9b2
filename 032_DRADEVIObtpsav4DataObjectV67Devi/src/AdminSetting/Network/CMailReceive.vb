' Holds a mail-receive setting as an XML-serializable object and keeps every flag and number as a
' string, so the XML carries text such as "False", "30" or "On". Nested objects for verification
' strength, automatic receive checks and receive printing are created with each instance and
' handled through their own Copy and Equals. Copy and Equals walk the same fields in the same
' order, including PasswordEnable, which is left out of the XML. The XmlIgnore Is* properties turn
' the strings into Booleans. Enable, Apop, UserSslTsl and PasswordEnable use "True"/"False" text,
' while MdnResult uses "On"/"Off".
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter


Namespace AdminSetting.Network
    ''' <summary>
    ''' Represents CMailReceive Class
    ''' </summary>
    ''' <br>Update History: 2011/08/15</br>
    ''' <br>Management Number: 4.1.51100.00 2011/08/15 DATA.NET 4.1</br>
    ''' <br>Management Number: 4.1.51100.05 2011/10/27 Saas対応開発</br>
    <XmlType(TypeName:="MailReceive")> _
    Public Class CMailReceive

        ''' <summary>
        ''' 受信間隔
        ''' </summary>
        Public Const ReceiveMode_30sec As String = "30"
        ''' <summary>
        ''' These ten values step from "30" to "300" by 30, matching the seconds in their names;
        ''' myTimeOut starts at ReceiveMode_30sec.
        ''' </summary>
        Public Const ReceiveMode_60sec As String = "60"
        Public Const ReceiveMode_90sec As String = "90"
        Public Const ReceiveMode_120sec As String = "120"
        Public Const ReceiveMode_150sec As String = "150"
        Public Const ReceiveMode_180sec As String = "180"
        Public Const ReceiveMode_210sec As String = "210"
        Public Const ReceiveMode_240sec As String = "240"
        Public Const ReceiveMode_270sec As String = "270"
        Public Const ReceiveMode_300sec As String = "300"

        ' <br>Management Number: 4.1.51100.05 2011/10/27 Saas対応開発 --ADD start</br>
        Private myEnable As String = "False"
        ' <br>Management Number: 4.1.51100.05 2011/10/27 Saas対応開発 --ADD end</br>
        Private myServerType As String = ""
        ''' <summary>
        ''' These text fields start as empty strings rather than Nothing, so Equals can call
        ''' String.Equals on them for a freshly built instance.
        ''' </summary>
        Private myServerAddress As String = ""
        Private myPortNo As String = ""
        Private myUser As String = ""
        Private myPassword As String = ""

        ''' <summary>
        ''' Defaults to "30". The setter accepts any text, so nothing in this class limits TimeOut
        ''' to the ReceiveMode_ constants.
        ''' </summary>
        Private myTimeOut As String = ReceiveMode_30sec
        ' <br>Management Number: 4.1.51100.05 2011/10/27 Saas対応開発 --UPD start</br>
        Private myApop As String = False
        ''' <summary>
        ''' Assigning the Boolean False to a String field here and on the line above stores "False"
        ''' through VB's implicit conversion. IsApop and IsUserSslTsl parse that same text back.
        ''' </summary>
        Private myUserSslTsl As String = False
        ' <br>Management Number: 4.1.51100.05 2011/10/27 Saas対応開発 --UPD end</br>

        Private myVerificationStrength As CVerificationStrength = New CVerificationStrength     'As CVerificationStrength
        ' <br>Management Number: 4.1.51100.05 2011/10/27 Saas対応開発 --ADD start</br>
        Private mySslTslPortNo As String = ""                 'As String
        ''' <summary>
        ''' Also holds "False" by implicit conversion. This field is copied and compared, but its
        ''' property is XmlIgnore, so it never appears in the XML.
        ''' </summary>
        Private myPasswordEnable As String = False
        ''' <summary>
        ''' Uses "On"/"Off" rather than "True"/"False", which is why IsMdnResult compares text
        ''' instead of converting it like the other Is* properties.
        ''' </summary>
        Private myMdnResult As String = "On"
        ''' <summary>
        ''' Nested objects are built with each instance because Copy and Equals call their members
        ''' without a Nothing check.
        ''' </summary>
        Private myAutoReceiveCheck As CAutoReceiveCheck = New CAutoReceiveCheck 'As CAutoReceiveCheck
        Private myMailReceivePrint As CMailReceivePrint = New CMailReceivePrint 'As CMailReceivePrint
        ' <br>Management Number: 4.1.51100.05 2011/10/27 Saas対応開発 --ADD end</br>

#Region " Definition "

        Const ReplayMdn_On As String = "On"
        Const ReplayMdn_Off As String = "Off"
        ''' <summary>
        ''' These two texts are private, and they are the only values the IsMdnResult setter writes
        ''' into myMdnResult.
        ''' </summary>
        Private Const MdnResult_On As String = "On"
        Private Const MdnResult_Off As String = "Off"

#End Region

#Region " Public Properties "
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal Value As String)
                Me.myEnable = Value
            End Set
        End Property

        Public Property ServerType() As String
            Get
                Return Me.myServerType
            End Get
            Set(ByVal Value As String)
                Me.myServerType = Value
            End Set
        End Property

        Public Property ServerAddress() As String
            Get
                Return Me.myServerAddress
            End Get
            Set(ByVal Value As String)
                Me.myServerAddress = Value
            End Set
        End Property

        Public Property PortNo() As String
            Get
                Return Me.myPortNo
            End Get
            Set(ByVal Value As String)
                Me.myPortNo = Value
            End Set
        End Property

        Public Property User() As String
            Get
                Return Me.myUser
            End Get
            Set(ByVal Value As String)
                Me.myUser = Value
            End Set
        End Property

        Public Property Password() As String
            Get
                Return Me.myPassword
            End Get
            Set(ByVal Value As String)
                Me.myPassword = Value
            End Set
        End Property

        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal Value As String)
                Me.myTimeOut = Value
            End Set
        End Property

        Public Property Apop() As String
            Get
                Return Me.myApop
            End Get
            Set(ByVal Value As String)
                Me.myApop = Value
            End Set
        End Property

        Public Property UserSslTsl() As String
            Get
                Return Me.myUserSslTsl
            End Get
            Set(ByVal Value As String)
                Me.myUserSslTsl = Value
            End Set
        End Property


        Public Property VerificationStrength() As CVerificationStrength
            Get
                Return Me.myVerificationStrength
            End Get
            Set(ByVal Value As CVerificationStrength)
                Me.myVerificationStrength = Value
            End Set
        End Property

        Public Property SslTslPortNo() As String
            Get
                Return Me.mySslTslPortNo
            End Get
            Set(ByVal Value As String)
                Me.mySslTslPortNo = Value
            End Set
        End Property

        ''' <summary>
        ''' Excluded from serialization, so after XML deserialization the field keeps its
        ''' constructed "False" value whatever the source object held. Copy and Equals still include
        ''' it.
        ''' </summary>
        <XmlIgnore()> _
        Public Property PasswordEnable() As String
            Get
                Return Me.myPasswordEnable
            End Get
            Set(ByVal Value As String)
                Me.myPasswordEnable = Value
            End Set
        End Property

        Public Property MdnResult() As String
            Get
                Return Me.myMdnResult
            End Get
            Set(ByVal Value As String)
                Me.myMdnResult = Value
            End Set
        End Property

        Public Property AutoReceiveCheck() As CAutoReceiveCheck
            Get
                Return Me.myAutoReceiveCheck
            End Get
            Set(ByVal Value As CAutoReceiveCheck)
                Me.myAutoReceiveCheck = Value
            End Set
        End Property

        Public Property MailReceivePrint() As CMailReceivePrint
            Get
                Return Me.myMailReceivePrint
            End Get
            Set(ByVal Value As CMailReceivePrint)
                Me.myMailReceivePrint = Value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' <br>Note       : Class Constructor </br>
        ''' <br>Date       : 2011/08/15</br>
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' <br>Note       : Copy </br>
        ''' <br>Date       : 2011/08/15</br>
        ''' </summary>
        Public Function Copy() As CMailReceive
            ' Every string is assigned directly because strings are immutable; the three nested
            ' objects go through their own Copy methods instead of reference assignment.
            Dim retInfo As CMailReceive = New CMailReceive

            With retInfo
                .Enable = Me.Enable 'As String
                .ServerType = Me.ServerType 'As String
                .ServerAddress = Me.ServerAddress 'As String
                .PortNo = Me.PortNo 'As String
                .User = Me.User 'As String
                .Password = Me.Password 'As String
                .TimeOut = Me.TimeOut 'As String
                .Apop = Me.Apop 'As String
                .UserSslTsl = Me.UserSslTsl 'As String

                .VerificationStrength = Me.VerificationStrength.Copy
                .SslTslPortNo = Me.SslTslPortNo 'As String
                .PasswordEnable = Me.PasswordEnable 'As String
                .MdnResult = Me.MdnResult 'As String
                .AutoReceiveCheck = Me.AutoReceiveCheck.Copy
                .MailReceivePrint = Me.MailReceivePrint.Copy
            End With

            Return retInfo
        End Function


        ''' <summary>
        ''' <br>Note       : The Equals method compares this instance with a specified Object.　</br>
        ''' <br>Date       : 2011/08/15</br>
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMailReceive) As Boolean

            ' objInfo must not be Nothing, and neither may any of this object's fields. Checks run
            ' in field order and stop at the first mismatch. String comparison is ordinal and
            ' case-sensitive, so "false" and "False" count as different. As an Overloads function
            ' it runs only for arguments typed CMailReceive.
            With objInfo
                If Not (Me.Enable.Equals(.Enable)) Then Return False
                If Not (Me.ServerType.Equals(.ServerType)) Then Return False
                If Not (Me.ServerAddress.Equals(.ServerAddress)) Then Return False
                If Not (Me.PortNo.Equals(.PortNo)) Then Return False
                If Not (Me.User.Equals(.User)) Then Return False
                If Not (Me.Password.Equals(.Password)) Then Return False
                If Not (Me.TimeOut.Equals(.TimeOut)) Then Return False
                If Not (Me.Apop.Equals(.Apop)) Then Return False
                If Not (Me.UserSslTsl.Equals(.UserSslTsl)) Then Return False
                ' From here on, nested objects are compared with their own Equals methods, so
                ' those classes decide what counts as equal for them.
                If Not (Me.VerificationStrength.Equals(.VerificationStrength)) Then Return False
                If Not (Me.SslTslPortNo.Equals(.SslTslPortNo)) Then Return False
                If Not (Me.PasswordEnable.Equals(.PasswordEnable)) Then Return False
                If Not (Me.MdnResult.Equals(.MdnResult)) Then Return False
                If Not (Me.AutoReceiveCheck.Equals(.AutoReceiveCheck)) Then Return False
                If Not (Me.MailReceivePrint.Equals(.MailReceivePrint)) Then Return False
            End With

            Return True
        End Function

#Region "Enable Property"
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' The String-to-Boolean conversion accepts "True" or "False" in any case, or
                ' numeric text, and throws InvalidCastException otherwise, for example if Enable
                ' was set to "On". The setter stores "True" or "False". IsUserSslTsl, IsApop and
                ' IsPasswordEnable follow the same rule on their own fields.
                Return CType(myEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me.myEnable = CType(Value, String)
            End Set
        End Property

#End Region

#Region "UserSslTsl Property"
        <XmlIgnore()> _
        Public Property IsUserSslTsl() As Boolean
            Get
                Return CType(myUserSslTsl, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me.myUserSslTsl = CType(Value, String)
            End Set
        End Property
#End Region

#Region "Apop Property"
        <XmlIgnore()> _
        Public Property IsApop() As Boolean
            Get
                Return CType(myApop, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me.myApop = CType(Value, String)
            End Set
        End Property
#End Region

#Region "PasswordEnable Property"
        <XmlIgnore()> _
        Public Property IsPasswordEnable() As Boolean
            Get
                Return CType(myPasswordEnable, Boolean)
            End Get
            Set(ByVal Value As Boolean)
                Me.myPasswordEnable = CType(Value, String)
            End Set
        End Property
#End Region

#Region "MdnResult Property"
        <XmlIgnore()> _
        Public Property IsMdnResult() As Boolean
            Get
                ' This is an exact, case-sensitive match: "On" gives True, while "on", "Off" or an
                ' empty string give False, so this getter never throws on text.
                If myMdnResult = MdnResult_On Then
                    Return True
                End If
                Return False

            End Get
            Set(ByVal Value As Boolean)
                ' Always writes one of the two private texts, so after any Boolean set MdnResult
                ' is either "On" or "Off".
                If Value = True Then
                    myMdnResult = MdnResult_On
                Else
                    myMdnResult = MdnResult_Off
                End If
            End Set
        End Property

#End Region

    End Class
End Namespace
