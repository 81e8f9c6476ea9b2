' Holds settings for receiving mail over SMTP, serialized as "MailReceiveSmtp": enable flag, SSL
' mode, plain and SSL ports, timeout, authentication and domain-filter objects, DSN result and
' maximum connection count. Every starting value is assigned in the constructor, so an instance
' made by New or by XmlSerializer starts with port "25", SSL port "465", timeout "300", DSN "On"
' and a count of "1". Copy and Equals cover all nine properties, and the Boolean Is* views treat
' Enable and DsnResult as On/Off text rather than parsing them with CBool.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    <XmlType("MailReceiveSmtp")> _
    Public Class CMailReceiveSmtp

#Region "constant"
        ''' <summary>
        ''' Allowed SslType texts; SslType_Off is also the "Off" text that the Boolean views below
        ''' read and write for Enable and DsnResult.
        ''' </summary>
        Public Const SslType_Off As String = "Off"
        Public Const SslType_SslOnly As String = "SslOnly"
        Public Const SslType_SslBoth As String = "SslBoth"
#End Region

#Region "declaration"
        ''' <summary>
        ''' These fields have no initializers, and the constructor sets each of them; a field left
        ''' out there would stay Nothing and make Equals throw NullReferenceException.
        ''' </summary>
        Private myEnable As String
        Private mySslType As String
        Private myPortNo As String
        Private mySslPortNo As String
        Private myTimeOut As String
        Private myMailReceiveSmtpAuthentication As Parameter.CMailReceiveSmtpAuthentication
        Private myDomainFilter As Parameter.CMailReceiveSmtpDomainFilter
        Private myDsnResult As String
        Private myMaxConnectCount As String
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

        Public Property SslType() As String
            Get
                Return mySslType
            End Get
            Set(ByVal value As String)
                mySslType = value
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

        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal value As String)
                mySslPortNo = value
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
        ''' Ports, timeout and connection count are stored as text and are never parsed in this
        ''' class.
        ''' </summary>
        Public Sub New()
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

        ''' <summary>
        ''' Deep copy; the authentication and domain-filter objects go through their own Copy, and
        ''' the other seven values are strings, which can be shared because String is immutable.
        ''' </summary>
        Public Function Copy() As CMailReceiveSmtp
            Dim dest As New CMailReceiveSmtp()
            dest.Enable = Me.Enable
            dest.SslType = Me.SslType
            dest.PortNo = Me.PortNo
            dest.SslPortNo = Me.SslPortNo
            dest.TimeOut = Me.TimeOut
            dest.MailReceiveSmtpAuthentication = Me.MailReceiveSmtpAuthentication.Copy()
            dest.DomainFilter = Me.DomainFilter.Copy()
            dest.DsnResult = Me.DsnResult
            dest.MaxConnectCount = Me.MaxConnectCount
            Return dest
        End Function

        ''' <summary>
        ''' Typed overload with ordinal, case-sensitive string checks. For example, a new instance
        ''' with Enable "False" and one after IsEnable = False with Enable "Off" compare unequal,
        ''' although IsEnable reads False on both.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMailReceiveSmtp) As Boolean
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.SslType.Equals(.SslType) Then Return False
                If Not Me.PortNo.Equals(.PortNo) Then Return False
                If Not Me.SslPortNo.Equals(.SslPortNo) Then Return False
                If Not Me.TimeOut.Equals(.TimeOut) Then Return False
                If Not Me.MailReceiveSmtpAuthentication.Equals(.MailReceiveSmtpAuthentication) Then Return False
                If Not Me.DomainFilter.Equals(.DomainFilter) Then Return False
                If Not Me.DsnResult.Equals(.DsnResult) Then Return False
                If Not Me.MaxConnectCount.Equals(.MaxConnectCount) Then Return False
            End With
            Return True
        End Function

#Region "for Compatible"
        ''' <summary>
        ''' Only the exact texts "Off" and "False" (the default) read False; SslType_Off merely
        ''' supplies the first. Any other value reads True, and no exception is thrown. Writing
        ''' stores "On" or "Off".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                If Me.myEnable = SslType_Off OrElse Me.myEnable = "False" Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myEnable = "On"
                Else
                    Me.myEnable = SslType_Off
                End If
            End Set
        End Property

        ''' <summary>
        ''' Only "Off" reads False; every other value, "False" or an empty string included, reads
        ''' True. Writing stores "On" or "Off".
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsDsnResult() As Boolean
            Get
                If Me.myDsnResult = SslType_Off Then
                    Return False
                End If
                Return True
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myDsnResult = "On"
                Else
                    Me.myDsnResult = SslType_Off
                End If
            End Set
        End Property
#End Region

    End Class
End Namespace
