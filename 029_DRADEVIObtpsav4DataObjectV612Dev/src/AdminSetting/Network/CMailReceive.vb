' Holds mail receive settings as an XML-serializable object named MailReceive. It keeps server
' type, address, ports, user and password, a polling time-out, APOP and SSL/TLS flags, an MDN
' result switch and three child objects. Flags are kept as text, either "True"/"False" read
' through CBool or "On"/"Off" for the MDN result, and XmlIgnore Boolean views convert them. The
' constructor gives every member a non-null value, which Copy and Equals rely on because they call
' into each member. Copy clones the three children through their own Copy, and Equals compares all
' fifteen members in Copy's order. PasswordEnable is kept out of XML, so it returns to its
' constructor default after a save and load.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' MailReceiveDataObects
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="MailReceive")> _
    Public Class CMailReceive

        ''' -----------------------------------------------------------------------------
        ''' Project	 : DataObject
        ''' Class	 : MailReceive
        ''' 
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' ContensDataObects
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------

#Region "CONST"
        ''' <summary>
        ''' Time-out choices in seconds, as text, from 30 to 300 in steps of 30. TimeOut accepts any
        ''' text, and the constructor picks 30.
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

        ' MDN Request Response
        Private Const ReplayMdn_On As String = "On"
        Private Const ReplayMdn_Off As String = "Off"

        ''' <summary>
        ''' MdnResult_On and MdnResult_Off are the only texts IsMdnResult writes, and its getter
        ''' treats only "On" as true.
        ''' </summary>
        Private Const MdnResult_On As String = "On"
        Private Const MdnResult_Off As String = "Off"

#End Region

#Region "constructor"
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' constructor
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Sub New()

            ' The text flag starts as "False" so the CBool views work right after construction.
            myEnable = "False"
            ' The text settings start empty rather than Nothing, because Equals calls Equals on
            ' each of them.
            myServerType = ""
            myServerAddress = ""
            myPortNo = ""
            myUser = ""
            myPassword = ""
            myTimeOut = ReceiveMode_30sec
            ' Apop, UserSslTsl and PasswordEnable are String fields given the Boolean False. VB
            ' converts that value to the text "False", the same spelling that CBool reads and CStr
            ' writes in the Is... views.
            myApop = False
            myUserSslTsl = False
            myVerificationStrength = New Parameter.CVerificationStrength()
            mySslTslPortNo = ""
            myPasswordEnable = False
            ' The MDN result switch starts as "On", which IsMdnResult reads as True.
            myMdnResult = MdnResult_On
            myAutoReceiveCheck = New Parameter.CAutoReceiveCheck()
            myMailReceivePrint = New Parameter.CMailReceivePrint()
        End Sub


#End Region

#Region "method"

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Function Copy() As CMailReceive
            ' Copies all fifteen members. Strings are assigned directly since they are immutable,
            ' and the three child objects go through their own Copy so the clone does not share
            ' them. PasswordEnable is copied even though it is not serialized.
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
                .VerificationStrength = Me.VerificationStrength.Copy()
                .SslTslPortNo = Me.SslTslPortNo
                .PasswordEnable = Me.PasswordEnable
                .MdnResult = Me.MdnResult
                .AutoReceiveCheck = Me.AutoReceiveCheck.Copy()
                .MailReceivePrint = Me.MailReceivePrint.Copy()
            End With

            Return objInfo
        End Function


        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Public Function Equals(ByVal objInfo As CMailReceive) As Boolean
            ' Returns False at the first of the fifteen members that differs, checking them in
            ' Copy's order. objInfo and every member here must be non-null. Texts compare exactly,
            ' so time-out texts "30" and "030" make the objects unequal.
            With objInfo
                If Not (Me.Enable.Equals(.Enable)) Then
                    Return False
                End If
                If Not (Me.ServerType.Equals(.ServerType)) Then
                    Return False
                End If
                If Not (Me.ServerAddress.Equals(.ServerAddress)) Then
                    Return False
                End If
                If Not (Me.PortNo.Equals(.PortNo)) Then
                    Return False
                End If
                If Not (Me.User.Equals(.User)) Then
                    Return False
                End If
                ' The password takes part in equality like any other text member, with an exact,
                ' case-sensitive comparison.
                If Not (Me.Password.Equals(.Password)) Then
                    Return False
                End If
                If Not (Me.TimeOut.Equals(.TimeOut)) Then
                    Return False
                End If
                If Not (Me.Apop.Equals(.Apop)) Then
                    Return False
                End If
                If Not (Me.UserSslTsl.Equals(.UserSslTsl)) Then
                    Return False
                End If
                If Not (Me.VerificationStrength.Equals(.VerificationStrength)) Then
                    Return False
                End If
                If Not (Me.SslTslPortNo.Equals(.SslTslPortNo)) Then
                    Return False
                End If
                ' PasswordEnable is compared even though it is not serialized, so two objects
                ' loaded from identical XML can still differ here if one of them was changed after
                ' loading.
                If Not (Me.PasswordEnable.Equals(.PasswordEnable)) Then
                    Return False
                End If
                If Not (Me.MdnResult.Equals(.MdnResult)) Then
                    Return False
                End If
                If Not (Me.AutoReceiveCheck.Equals(.AutoReceiveCheck)) Then
                    Return False
                End If
                If Not (Me.MailReceivePrint.Equals(.MailReceivePrint)) Then
                    Return False
                End If
            End With
            ' Reached only when all fifteen members matched.
            Return True

        End Function
#End Region

#Region "Property"

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Enable
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private myEnable As String
        ''' <summary>
        ''' Raw enable text, serialized to XML; IsEnable converts this same field.
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' ServerType
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private myServerType As String
        Public Property ServerType() As String
            Get
                Return myServerType
            End Get
            Set(ByVal value As String)
                myServerType = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' ServerAddress
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private myServerAddress As String
        Public Property ServerAddress() As String
            Get
                Return myServerAddress
            End Get
            Set(ByVal value As String)
                myServerAddress = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' PortNo
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private myPortNo As String
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' User
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private myUser As String
        Public Property User() As String
            Get
                Return myUser
            End Get
            Set(ByVal value As String)
                myUser = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Password
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private myPassword As String
        Public Property Password() As String
            Get
                Return myPassword
            End Get
            Set(ByVal value As String)
                myPassword = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' TimeOut
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private myTimeOut As String
        ''' <summary>
        ''' Time-out text; the constructor stores ReceiveMode_30sec, and the setter accepts any
        ''' text.
        ''' </summary>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' Apop
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private myApop As String
        ''' <summary>
        ''' Declared as text although its default comes from a Boolean; IsApop converts it with
        ''' CBool.
        ''' </summary>
        Public Property Apop() As String
            Get
                Return myApop
            End Get
            Set(ByVal value As String)
                myApop = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' UserSslTsl
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private myUserSslTsl As String
        ''' <summary>
        ''' SSL/TLS flag text, shared with IsUserSslTsl.
        ''' </summary>
        Public Property UserSslTsl() As String
            Get
                Return myUserSslTsl
            End Get
            Set(ByVal value As String)
                myUserSslTsl = value
            End Set
        End Property
        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' VerificationStrength
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private myVerificationStrength As Parameter.CVerificationStrength
        ''' <summary>
        ''' Child objects are stored by reference; assigning Nothing makes Copy and Equals throw.
        ''' </summary>
        Public Property VerificationStrength() As Parameter.CVerificationStrength
            Get
                Return myVerificationStrength
            End Get
            Set(ByVal value As Parameter.CVerificationStrength)
                myVerificationStrength = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' SslTslPortNo
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private mySslTslPortNo As String
        Public Property SslTslPortNo() As String
            Get
                Return mySslTslPortNo
            End Get
            Set(ByVal value As String)
                mySslTslPortNo = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' PasswordEnable
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private myPasswordEnable As String
        ''' <summary>
        ''' Excluded from XML, and XmlSerializer builds objects through the parameterless
        ''' constructor, so a loaded object holds "False" here until code sets it.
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

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' MdnResult
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private myMdnResult As String
        ''' <summary>
        ''' Stored as "On"/"Off" text rather than "True"/"False"; IsMdnResult reads and writes it.
        ''' </summary>
        Public Property MdnResult() As String
            Get
                Return myMdnResult
            End Get
            Set(ByVal value As String)
                myMdnResult = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' AutoReceiveCheck
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private myAutoReceiveCheck As Parameter.CAutoReceiveCheck
        Public Property AutoReceiveCheck() As Parameter.CAutoReceiveCheck
            Get
                Return myAutoReceiveCheck
            End Get
            Set(ByVal value As Parameter.CAutoReceiveCheck)
                myAutoReceiveCheck = value
            End Set
        End Property

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' MailReceivePrint
        ''' </summary>
        ''' <remarks>
        ''' </remarks>
        ''' -----------------------------------------------------------------------------
        Private myMailReceivePrint As Parameter.CMailReceivePrint
        Public Property MailReceivePrint() As Parameter.CMailReceivePrint
            Get
                Return myMailReceivePrint
            End Get
            Set(ByVal value As Parameter.CMailReceivePrint)
                myMailReceivePrint = value
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool turns "True"/"False" text into the Boolean; text that is neither a boolean
                ' word nor a number raises InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal value As Boolean)
                ' CStr writes "True" or "False", the spelling the constructor uses.
                myEnable = CStr(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsUserSslTsl() As Boolean
            Get
                ' Same CBool rule, applied to the SSL/TLS text.
                Return CBool(myUserSslTsl)
            End Get
            Set(ByVal value As Boolean)
                myUserSslTsl = CStr(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsApop() As Boolean
            Get
                ' Same CBool rule, applied to the APOP text; the constructor's Boolean default
                ' makes this read False.
                Return CBool(myApop)
            End Get
            Set(ByVal value As Boolean)
                myApop = CStr(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsPasswordEnable() As Boolean
            Get
                ' Reads False on a newly constructed or XML-loaded object, because the field is
                ' not serialized.
                Return CBool(myPasswordEnable)
            End Get
            Set(ByVal value As Boolean)
                myPasswordEnable = CStr(value)
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsMdnResult() As Boolean
            Get
                ' Text equal to "On" reads True and anything else reads False. VB's = treats
                ' Nothing as empty text, so a missing value reads False instead of throwing.
                If (myMdnResult = MdnResult_On) Then
                    Return True
                Else
                    Return False
                End If

            End Get
            Set(ByVal Value As Boolean)
                ' Writes only the On/Off pair, so after any set the field holds one of the two
                ' texts that Equals compares against.
                If Value Then
                    myMdnResult = MdnResult_On
                Else
                    myMdnResult = MdnResult_Off
                End If
            End Set
        End Property


#End Region

    End Class

End Namespace
