' Holds the SMTP receive server settings, serialized as type MailReceiveSmtp. It covers on/off
' state, SSL/TLS mode, plain and SSL ports, session timeout, authentication and domain filter
' child objects, DSN result and connection limit, with all scalar values as strings. The
' constructor sets every field, so none starts as Nothing. Copy carries the strings across and
' clones both children through their own Copy, and the typed Equals compares the nine members in
' order. Two XmlIgnore Boolean views read and write the Enable and DSN strings using the text "On"
' and "Off".
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>
    ''' Smtp Receive
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="MailReceiveSmtp")> _
    Public Class CMailReceiveSmtp

#Region " Const Definitions "

        ''' <summary>
        ''' SSL/TLS modes for SslType; SslType_Off also serves as the "Off" text in IsEnable and
        ''' IsDsnResult.
        ''' </summary>
        Public Const SslType_Off As String = "Off"
        Public Const SslType_SslOnly As String = "SslOnly"
        Public Const SslType_SslBoth As String = "SslBoth"

#End Region

#Region " Member Variables "
        'members
        Private myEnable As String
        ''' <summary>
        ''' Defaults to SslType_Off; the setter accepts any text, not only the three constants.
        ''' </summary>
        Private mySslType As String
        Private myPortNo As String
        Private mySslPortNo As String
        Private myTimeOut As String
        Private myMailReceiveSmtpAuthentication As Parameter.CMailReceiveSmtpAuthentication
        Private myDomainFilter As Parameter.CMailReceiveSmtpDomainFilter
        Private myDsnResult As String
        ''' <summary>
        ''' Connection limit as text, default "1"; no range is checked in this class.
        ''' </summary>
        Private myMaxConnectCount As String

#End Region

#Region " Properties "

        ''' <summary>
        ''' SMTP Server Setting
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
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
        ''' SSL/TLS Setting
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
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
        ''' Port Number
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal value As String)
                myPortNo = value
            End Set
        End Property

        ''' <summary>
        ''' Port Number SSL
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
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
        ''' Session Timeout
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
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
        ''' SMTP Authentication
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MailReceiveSmtpAuthentication() As Parameter.CMailReceiveSmtpAuthentication
            Get
                Return myMailReceiveSmtpAuthentication
            End Get
            Set(ByVal value As Parameter.CMailReceiveSmtpAuthentication)
                myMailReceiveSmtpAuthentication = value
            End Set
        End Property

        ''' <summary>
        ''' Domain Filtering
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property DomainFilter() As Parameter.CMailReceiveSmtpDomainFilter
            Get
                Return myDomainFilter
            End Get
            Set(ByVal value As Parameter.CMailReceiveSmtpDomainFilter)
                myDomainFilter = value
            End Set
        End Property

        ''' <summary>
        ''' DSN Result
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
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
        ''' Max Connect Count
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MaxConnectCount() As String
            Get
                Return myMaxConnectCount
            End Get
            Set(ByVal value As String)
                myMaxConnectCount = value
            End Set
        End Property

#End Region

#Region " Constructor "

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Defaults are server "False", SSL off, port "25", SSL port "465", timeout "300", DSN
            ' result "On", connection limit "1" and new child objects; they remain for any element
            ' the XML lacks.
            myEnable = "False"
            mySslType = SslType_Off
            myPortNo = "25"
            mySslPortNo = "465"
            myTimeOut = "300"
            myMailReceiveSmtpAuthentication = New Parameter.CMailReceiveSmtpAuthentication
            myDomainFilter = New Parameter.CMailReceiveSmtpDomainFilter
            myDsnResult = "On"
            myMaxConnectCount = "1"
        End Sub

#End Region

#Region " Methods "

        ''' <summary>
        ''' コピー
        ''' </summary>
        ''' <returns></returns>
        Public Function Copy() As CMailReceiveSmtp
            Dim content As New CMailReceiveSmtp
            With content
                'パラメータ
                .Enable = Enable
                .SslType = SslType
                .PortNo = PortNo
                .SslPortNo = SslPortNo
                .TimeOut = TimeOut
                ' Both children are cloned; if either has been set to Nothing, this line throws
                ' NullReferenceException.
                .MailReceiveSmtpAuthentication = MailReceiveSmtpAuthentication.Copy
                .DomainFilter = DomainFilter.Copy
                .DsnResult = DsnResult
                .MaxConnectCount = MaxConnectCount
            End With
            Return content
        End Function

        ''' <summary>
        ''' Overload used only for a CMailReceiveSmtp-typed argument; all string checks are ordinal,
        ''' so "On" and "True" in Enable differ even though IsEnable reads both as True.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMailReceiveSmtp) As Boolean
            With objInfo
                If Enable.Equals(.Enable) = False Then Return False
                If SslType.Equals(.SslType) = False Then Return False
                If PortNo.Equals(.PortNo) = False Then Return False
                If SslPortNo.Equals(.SslPortNo) = False Then Return False
                If TimeOut.Equals(.TimeOut) = False Then Return False
                If MailReceiveSmtpAuthentication.Equals(.MailReceiveSmtpAuthentication) = False Then Return False
                If DomainFilter.Equals(.DomainFilter) = False Then Return False
                If DsnResult.Equals(.DsnResult) = False Then Return False
                If MaxConnectCount.Equals(.MaxConnectCount) = False Then Return False
            End With
            Return True
        End Function

#End Region

#Region " Obsolete Property "

        ''' <summary>
        ''' SMTP Server Setting
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Property IsEnable() As Boolean
            Get
                ' Both "Off" and "False" read as False, so the constructor default and the text
                ' the setter writes both give False; any other text, such as "On" or "True", gives
                ' True.
                If Me.myEnable = SslType_Off OrElse Me.myEnable = "False" Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal value As Boolean)
                ' Writes "On" or "Off", not "True"/"False". After IsEnable = False the stored text
                ' changes from "False" to "Off", so Equals against an untouched new object then
                ' returns False even though both read as disabled.
                If value Then
                    myEnable = "On"
                Else
                    myEnable = SslType_Off
                End If
            End Set
        End Property

        ''' <summary>
        ''' DSN Result
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Property IsDsnResult() As Boolean
            Get
                ' Only "Off" reads as False; the default "On", and any other text such as "False",
                ' reads as True.
                If Me.myDsnResult = SslType_Off Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal value As Boolean)
                ' Writes "On" or "Off", the two texts the getter distinguishes.
                If value Then
                    myDsnResult = "On"
                Else
                    myDsnResult = SslType_Off
                End If
            End Set
        End Property

#End Region

    End Class

End Namespace
