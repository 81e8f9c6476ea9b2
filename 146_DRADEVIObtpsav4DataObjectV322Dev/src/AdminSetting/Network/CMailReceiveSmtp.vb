' Holds settings for receiving mail over SMTP, serialized under the type name MailReceiveSmtp. It
' keeps an enable string, an SSL mode named by three constants, plain and SSL ports, a timeout,
' DSN and connection-count values, and nested authentication and domain-filter objects. Copy and
' Equals cover the same members and hand the two nested objects to their own Copy and Equals. The
' two XML-ignored Boolean properties treat "Off" as off, and for Enable also "False". They write
' "On"/"Off" back, unlike the "True"/"False" flags in the other classes.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' MailReceiveSmtp v f[^
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="MailReceiveSmtp")> _
    Public Class CMailReceiveSmtp
        ''' <summary>
        ''' Defaults to Boolean.FalseString, "False", which IsEnable reads as False. Once IsEnable
        ''' is set, the field holds "On" or "Off" instead. So a fresh instance and one set to
        ''' IsEnable = False compare unequal in Equals, "False" against "Off".
        ''' </summary>
        Private myEnable As String = Boolean.FalseString
        ''' <summary>
        ''' MailReceiveSmtp@\Lm
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' SSL
        ''' Off
        ''' </summary>
        ''' <remarks></remarks>
        Public Const SslType_Off As String = "Off"

        ''' <summary>
        ''' SSL
        ''' SslOnly
        ''' </summary>
        ''' <remarks></remarks>
        Public Const SslType_SslOnly As String = "SslOnly"

        ''' <summary>
        ''' SSL
        ''' SslBoth
        ''' </summary>
        ''' <remarks></remarks>
        Public Const SslType_SslBoth As String = "SslBoth"

        ''' <summary>
        ''' Starts at SslType_Off. The three constants above name "Off", "SslOnly" and "SslBoth",
        ''' but the setter stores any string.
        ''' </summary>
        Private mySslType As String = SslType_Off
        ''' <summary>
        ''' SSL
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property SslType() As String
            Get
                Return mySslType
            End Get
            Set(ByVal value As String)
                mySslType = value
            End Set
        End Property

        ''' <summary>
        ''' The plain and SSL ports default to the text "25" and "465" and are stored separately, so
        ''' changing SslType alters neither.
        ''' </summary>
        Private myPortNo As String = "25"
        ''' <summary>
        ''' |[gԍ
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        Private mySslPortNo As String = "465"
        ''' <summary>
        ''' SSL|[gԍ
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal value As String)
                mySslPortNo = value
            End Set
        End Property

        ''' <summary>
        ''' The default timeout text is "300", whereas CMailReceive's timeout defaults to "30".
        ''' </summary>
        Private myTimeOut As String = "300"
        ''' <summary>
        ''' TIMEOUT
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property

        ''' <summary>
        ''' Created eagerly, like myDomainFilter, so Copy and Equals can call into it without a null
        ''' check.
        ''' </summary>
        Private myMailReceiveSmtpAuthentication As New CMailReceiveSmtpAuthentication
        ''' <summary>
        ''' [UFØf[^
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property MailReceiveSmtpAuthentication() As CMailReceiveSmtpAuthentication
            Get
                Return myMailReceiveSmtpAuthentication
            End Get
            Set(ByVal value As CMailReceiveSmtpAuthentication)
                myMailReceiveSmtpAuthentication = value
            End Set
        End Property

        Private myDomainFilter As New CMailReceiveSmtpDomainFilter
        ''' <summary>
        ''' [UFME[UCyєf[^
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property DomainFilter() As CMailReceiveSmtpDomainFilter
            Get
                Return myDomainFilter
            End Get
            Set(ByVal value As CMailReceiveSmtpDomainFilter)
                myDomainFilter = value
            End Set
        End Property

        ''' <summary>
        ''' Starts as "On". IsDsnResult reads only "Off" as False, so an empty string or any other
        ''' text reads True.
        ''' </summary>
        Private myDsnResult As String = "On"
        ''' <summary>
        ''' DSNʒm
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property DsnResult() As String
            Get
                Return myDsnResult
            End Get
            Set(ByVal value As String)
                myDsnResult = value
            End Set
        End Property

        ''' <summary>
        ''' The count is kept as text with a default of "1", and no bound is checked here.
        ''' </summary>
        Private myMaxConnectCount As String = "1"
        ''' <summary>
        ''' vڑ鐔
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        Public Property MaxConnectCount() As String
            Get
                Return myMaxConnectCount
            End Get
            Set(ByVal value As String)
                myMaxConnectCount = value
            End Set
        End Property

        ''' <summary>
        ''' Rs[MɎgpB
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Copy() As CMailReceiveSmtp
            ' Strings are assigned directly, and the authentication and domain-filter objects come
            ' from their own Copy. The order of assignments does not matter, because each member
            ' is set exactly once.
            Dim obj As New CMailReceiveSmtp()
            With obj
                .Enable = Enable
                .SslType = SslType
                .PortNo = PortNo
                .SslPortNo = SslPortNo
                .TimeOut = TimeOut
                .MailReceiveSmtpAuthentication = MailReceiveSmtpAuthentication.Copy()
                .DomainFilter = DomainFilter.Copy()
                .DsnResult = DsnResult
                .MaxConnectCount = MaxConnectCount
            End With
            Return obj
        End Function

        ''' <summary>
        ''' Rs[Ƀf[^r
        ''' </summary>
        ''' <param name="objInfo">URq</param>
        ''' <returns>`True:Rs[     False:Rs[mGȂ</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CMailReceiveSmtp) As Boolean

            ' An overload for CMailReceiveSmtp arguments only. Nothing throws at the first member
            ' read, strings compare ordinally, and the first mismatch returns False.
            With objInfo
                If Enable.Equals(.Enable) = False Then
                    Return False
                ElseIf SslType.Equals(.SslType) = False Then
                    Return False
                ElseIf PortNo.Equals(.PortNo) = False Then
                    Return False
                ElseIf SslPortNo.Equals(.SslPortNo) = False Then
                    Return False
                ElseIf TimeOut.Equals(.TimeOut) = False Then
                    Return False
                ElseIf MailReceiveSmtpAuthentication.Equals(.MailReceiveSmtpAuthentication) = False Then
                    Return False
                ElseIf DomainFilter.Equals(.DomainFilter) = False Then
                    Return False
                ElseIf DsnResult.Equals(.DsnResult) = False Then
                    Return False
                ElseIf MaxConnectCount.Equals(.MaxConnectCount) = False Then
                    Return False
                End If

            End With
            Return True
        End Function

        ''' <summary>
        ''' System.Boolean 
        ''' Enable
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsEnable() As Boolean
            Get
                ' Reuses SslType_Off as the literal "Off". Both "Off" and "False" read as
                ' disabled, and any other text, such as "On", "True" or an empty string, reads
                ' True.
                If myEnable = SslType_Off OrElse myEnable = "False" Then
                    Return False
                Else
                    Return True
                End If

            End Get
            Set(ByVal value As Boolean)
                If value Then
                    ' Writes "On" rather than Boolean.TrueString, so the serialized Enable
                    ' switches from the "False" form to the On/Off form once this setter is used.
                    myEnable = "On"
                Else
                    myEnable = SslType_Off
                End If
            End Set
        End Property

        ''' <summary>
        ''' System.Boolean 
        ''' DsnResult
        ''' </summary>
        ''' <value></value>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property IsDsnResult() As Boolean
            Get
                ' Only text equal to "Off" reads False. Unlike IsEnable, "False" reads True here.
                If myDsnResult = SslType_Off Then
                    Return False
                Else
                    Return True
                End If

            End Get
            Set(ByVal value As Boolean)
                If value Then
                    ' Writes "On" or "Off", matching the "On" that myDsnResult starts with.
                    myDsnResult = "On"
                Else
                    myDsnResult = SslType_Off
                End If
            End Set
        End Property

    End Class

End Namespace
