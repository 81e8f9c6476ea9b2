' Holds mail-reception settings serialized as "MailReceive": server type, address, ports, user and
' password, timeout, APOP and SSL/TLS switches, MDN result, and three nested parameter objects
' created in the constructor. Copy and Equals cover all fifteen properties in the same order,
' using the nested objects' own Copy and Equals. Flags are stored as text; XML-ignored Is*
' properties turn them into Booleans, with CBool or, for MdnResult, by comparing with "On".
' PasswordEnable is itself XML-ignored, so it takes part in Copy and Equals but is neither written
' to nor read from XML.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType("MailReceive")> _
    Public Class CMailReceive


#Region "Const"
        ''' <summary>
        ''' Allowed TimeOut texts, in seconds as the names give, from 30 to 300 in 30-second steps;
        ''' TimeOut starts at the 30-second value, and its setter accepts any text.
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
        ''' <summary>
        ''' Texts written by IsMdnResult; MdnResult starts as "On", so IsMdnResult reads True on a
        ''' new instance.
        ''' </summary>
        Private Const MdnResult_On As String = "On"
        Private Const MdnResult_Off As String = "Off"
#End Region


#Region "declaration"
        Private myEnable As String = "False"
        Private myServerType As String = ""
        Private myServerAddress As String = ""
        Private myPortNo As String = ""
        Private myUser As String = ""
        Private myPassword As String = ""
        Private myTimeOut As String = ReceiveMode_30sec
        ''' <summary>
        ''' CStr(False) yields "False", the same text CBool reads back in IsApop, IsUserSslTsl and
        ''' IsPasswordEnable.
        ''' </summary>
        Private myApop As String = CStr(False)
        Private myUserSslTsl As String = CStr(False)
        Private myVerificationStrength As Parameter.CVerificationStrength
        Private mySslTslPortNo As String = ""
        Private myPasswordEnable As String = CStr(False)
        Private myMdnResult As String = MdnResult_On
        Private myAutoReceiveCheck As Parameter.CAutoReceiveCheck
        Private myMailReceivePrint As Parameter.CMailReceivePrint
#End Region


#Region "Property"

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
        ''' Excluded from XML, so after a save and reload it holds its starting value "False"
        ''' whatever it was before, yet Copy and Equals still include it. Two instances that differ
        ''' only here compare unequal, and a reloaded instance can therefore compare unequal to the
        ''' one that was saved.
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

#End Region


        ''' <summary>
        ''' The nested objects are built here, so they exist before Copy, Equals or XmlSerializer
        ''' touch the instance.
        ''' </summary>
        Public Sub New()
            myVerificationStrength = New Parameter.CVerificationStrength
            myAutoReceiveCheck = New Parameter.CAutoReceiveCheck
            myMailReceivePrint = New Parameter.CMailReceivePrint
        End Sub

        ''' <summary>
        ''' Deep copy of all fields, PasswordEnable included; the three nested objects go through
        ''' their own Copy, and a nested property set to Nothing makes this throw
        ''' NullReferenceException.
        ''' </summary>
        Public Function Copy() As CMailReceive
            Dim dest As New CMailReceive()
            dest.Enable = Me.Enable
            dest.ServerType = Me.ServerType
            dest.ServerAddress = Me.ServerAddress
            dest.PortNo = Me.PortNo
            dest.User = Me.User
            dest.Password = Me.Password
            dest.TimeOut = Me.TimeOut
            dest.Apop = Me.Apop
            dest.UserSslTsl = Me.UserSslTsl
            dest.VerificationStrength = Me.VerificationStrength.Copy()
            dest.SslTslPortNo = Me.SslTslPortNo
            dest.PasswordEnable = Me.PasswordEnable
            dest.MdnResult = Me.MdnResult
            dest.AutoReceiveCheck = Me.AutoReceiveCheck.Copy()
            dest.MailReceivePrint = Me.MailReceivePrint.Copy()

            Return dest

        End Function

        ''' <summary>
        ''' Typed overload whose checks follow the order used in Copy. Each string compares
        ''' ordinally and case-sensitively, so "false" and "False" count as different even though
        ''' CBool reads both as False. An Object-typed argument uses reference equality instead.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMailReceive) As Boolean

            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.ServerType.Equals(.ServerType) Then Return False
                If Not Me.ServerAddress.Equals(.ServerAddress) Then Return False
                If Not Me.PortNo.Equals(.PortNo) Then Return False
                If Not Me.User.Equals(.User) Then Return False
                If Not Me.Password.Equals(.Password) Then Return False
                If Not Me.TimeOut.Equals(.TimeOut) Then Return False
                If Not Me.Apop.Equals(.Apop) Then Return False
                If Not Me.UserSslTsl.Equals(.UserSslTsl) Then Return False
                If Not Me.VerificationStrength.Equals(.VerificationStrength) Then Return False
                If Not Me.SslTslPortNo.Equals(.SslTslPortNo) Then Return False
                If Not Me.PasswordEnable.Equals(.PasswordEnable) Then Return False
                If Not Me.MdnResult.Equals(.MdnResult) Then Return False
                If Not Me.AutoReceiveCheck.Equals(.AutoReceiveCheck) Then Return False
                If Not Me.MailReceivePrint.Equals(.MailReceivePrint) Then Return False

            End With

            Return True

        End Function


#Region "for Compatible"
        ''' <summary>
        ''' CBool accepts "True"/"False" in any letter case and numeric text, and throws
        ''' InvalidCastException otherwise; the setter writes "True" or "False" through implicit
        ''' conversion.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                Return CBool(Me.myEnable)
            End Get
            Set(ByVal value As Boolean)
                Me.myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Same conversion as IsEnable, over UserSslTsl.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsUserSslTsl() As Boolean
            Get
                Return CBool(Me.myUserSslTsl)
            End Get
            Set(ByVal value As Boolean)
                Me.myUserSslTsl = value
            End Set
        End Property
        ''' <summary>
        ''' Same conversion as IsEnable, over Apop.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsApop() As Boolean
            Get
                Return CBool(Me.myApop)
            End Get
            Set(ByVal value As Boolean)
                Me.myApop = value
            End Set
        End Property

        ''' <summary>
        ''' Same conversion over PasswordEnable; since that field never comes from XML, this reads
        ''' False after deserialization unless code sets it.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsPasswordEnable() As Boolean
            Get
                Return CBool(Me.myPasswordEnable)
            End Get
            Set(ByVal value As Boolean)
                Me.myPasswordEnable = value
            End Set
        End Property

        ''' <summary>
        ''' Unlike the CBool-based flags, this never throws: only "On" reads True, and anything
        ''' else, "True" included, reads False. Writing stores "On" or "Off".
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
            Set(ByVal value As Boolean)
                If (value) Then
                    myMdnResult = MdnResult_On
                Else
                    myMdnResult = MdnResult_Off
                End If
            End Set
        End Property


#End Region

    End Class
End Namespace
