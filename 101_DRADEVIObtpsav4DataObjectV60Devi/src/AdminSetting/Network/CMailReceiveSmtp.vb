' Carries the SMTP receive settings, serialized under the XML type name MailReceiveSmtp, mostly as
' strings, with SMTP authentication and a domain filter as nested objects. The defaults are port
' "25", SSL port "465", timeout "300", DSN result "On", one connection and SSL type "Off". Copy
' and Equals cover the same nine members and hand the two nested objects to their own Copy and
' Equals. IsEnable and IsDsnResult are XmlIgnore Boolean views that read and write the Enable and
' DsnResult text.
#Region " Imports "
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV60
#End Region

Namespace AdminSetting.Network
'*****************************************************************
'*****************************************************************
'Ver5.0 Edit
'*****************************************************************
'*****************************************************************

''' <summary>
''' clas of Smtp Receive info
''' </summary>
''' <remarks></remarks>
<XmlType("MailReceiveSmtp")> _
Public Class CMailReceiveSmtp

    ''' <summary>
    ''' The default "False" reads as disabled through IsEnable. IsEnable's setter writes "On" or
    ''' "Off", though, so once it runs the stored text is no longer "True" or "False".
    ''' </summary>
    Private myEnable As String = "False"                          'String Type. Using "False" or "Off".

    ''' <summary>
    ''' SslType should hold one of the three SslType_* texts below, but its setter accepts any
    ''' string.
    ''' </summary>
    Private mySslType As String = SslType_Off        '(Enum)
    Public Const SslType_Off As String = "Off"
    Public Const SslType_SslOnly As String = "SslOnly"
    Public Const SslType_SslBoth As String = "SslBoth"

    '[Option Specification]Conditional 
    Private myPortNo As String = "25"                  'default
    Private mySslPortNo As String = "465"          'default
    Private myTimeOut As String = "300"
    ''' <summary>
    ''' Both nested objects are created with the instance, so a fresh object, or one whose XML
    ''' lacked these elements, can be copied and compared without null checks.
    ''' </summary>
    Private myMailReceiveSmtpAuthentication As New Parameter.CMailReceiveSmtpAuthentication
    Private myDomainFilter As New Parameter.CMailReceiveSmtpDomainFilter
    ''' <summary>
    ''' "On" is the default DSN text and reads True through IsDsnResult.
    ''' </summary>
    Private myDsnResult As String = "On"                                              '"On" "Off"   default="On"
    ''' <summary>
    ''' The connection limit is kept as text, and nothing here parses it or checks its range.
    ''' </summary>
    Private myMaxConnectCount As String = "1"                                'default=1

#Region "Property"
    Public Property Enable() As String
        Get
            Return myEnable
        End Get
        Set(ByVal value As String)
            myEnable = value
        End Set
    End Property

    Public Property SslType() As String
        Get
            Return mySslType
        End Get
        Set(ByVal value As String)
            mySslType = value
        End Set
    End Property

    Public Property PortNo() As String                    '[Option Specification]Conditional 
        Get
            Return myPortNo
        End Get
        Set(ByVal value As String)
            myPortNo = value
        End Set
    End Property

    Public Property SslPortNo() As String                       'Ver4.5  add
        Get
            Return mySslPortNo
        End Get
        Set(ByVal value As String)
            mySslPortNo = value
        End Set
    End Property

    Public Property TimeOut() As String                             '[Option Specification]Conditional 
        Get
            Return myTimeOut
        End Get
        Set(ByVal value As String)
            myTimeOut = value
        End Set
    End Property

    Public Property MailReceiveSmtpAuthentication() As Parameter.CMailReceiveSmtpAuthentication
        Get
            Return myMailReceiveSmtpAuthentication
        End Get
        Set(ByVal value As Parameter.CMailReceiveSmtpAuthentication)
            myMailReceiveSmtpAuthentication = value
        End Set
    End Property

    Public Property DomainFilter() As Parameter.CMailReceiveSmtpDomainFilter
        Get
            Return myDomainFilter
        End Get
        Set(ByVal value As Parameter.CMailReceiveSmtpDomainFilter)
            myDomainFilter = value
        End Set
    End Property

    Public Property DsnResult() As String
        Get
            Return myDsnResult
        End Get
        Set(ByVal value As String)
            myDsnResult = value
        End Set
    End Property

    Public Property MaxConnectCount() As String
        Get
            Return myMaxConnectCount
        End Get
        Set(ByVal value As String)
            myMaxConnectCount = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Returns a new instance with the seven strings assigned directly and the two nested objects
    ''' taken from their own Copy calls. A nested member set to Nothing makes this throw
    ''' NullReferenceException.
    ''' </summary>
    Public Function Copy() As CMailReceiveSmtp
        Dim objCopy As New CMailReceiveSmtp

        With objCopy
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

        Return objCopy
    End Function

    ''' <summary>
    ''' Stops at the first mismatch. Numeric settings are compared as text, so PortNo "25" and "025"
    ''' are unequal. A Nothing argument throws NullReferenceException at the first .Enable read.
    ''' </summary>
    Public Function Equals(ByVal objInfo As CMailReceiveSmtp) As Boolean
        With objInfo

            If Not Enable.Equals(.Enable) Then _
                Return False
            If Not SslType.Equals(.SslType) Then _
                Return False
            If Not PortNo.Equals(.PortNo) Then _
                Return False
            If Not SslPortNo.Equals(.SslPortNo) Then _
                Return False
            If Not TimeOut.Equals(.TimeOut) Then _
                Return False
            If Not MailReceiveSmtpAuthentication.Equals(.MailReceiveSmtpAuthentication) Then _
                Return False
            If Not DomainFilter.Equals(.DomainFilter) Then _
                Return False
            If Not DsnResult.Equals(.DsnResult) Then _
                Return False
            If Not MaxConnectCount.Equals(.MaxConnectCount) Then _
                Return False
        End With

        Return True
    End Function

#Region "Property of XmlIgnore()"

    'Ver4.5 Add
    <XmlIgnore()> Public Property IsEnable() As Boolean
        Get
            ' Tests against SslType_Off only because its text is "Off". Changing that constant
            ' changes which Enable value reads as disabled, as "False" does. Other text, even empty,
            ' reads as True.
            If myEnable = SslType_Off OrElse myEnable = "False" Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal Value As Boolean)
            ' Writes "On" for True and SslType_Off's text for False, the two values the getter
            ' above maps back to True and False.
            If Value Then
                myEnable = "On"
            Else
                myEnable = SslType_Off
            End If
        End Set
    End Property

    ''' <summary>
    ''' Only text equal to SslType_Off, which is "Off", reads False. "On", empty or any other text
    ''' reads True.
    ''' </summary>
    <XmlIgnore()> Public Property IsDsnResult() As Boolean
        Get
            If myDsnResult = SslType_Off Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal Value As Boolean)
            ' Writes "On" or "Off", the same texts the field comment lists, so a value set here
            ' round-trips through the getter.
            If Value Then
                myDsnResult = "On"
            Else
                myDsnResult = SslType_Off
            End If
        End Set
    End Property

#End Region

End Class

End Namespace
