' Holds the settings for receiving mail over SMTP as an XML-serializable object. It covers an
' enable flag, SSL mode, plain and SSL ports, timeout, nested authentication and domain filter
' settings, the DSN result and a connection limit. The string properties carry the XML values and
' default to port 25, SSL port 465, timeout 300, DSN On and one connection. IsEnable and
' IsDsnResult are XmlIgnore Boolean views that write "On"/"Off" text, unlike the "True"/"False"
' text the other classes here use for flags. Copy and Equals walk the same nine fields.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    <XmlType(TypeName:="MailReceiveSmtp")>
    Public Class CMailReceiveSmtp

#Region " Const "
        ''' <summary>SslType  Off </summary>
        Public Const SslType_Off As String = "Off"
        ''' <summary>SslType  SSL Only </summary>
        Public Const SslType_SslOnly As String = "SslOnly"
        ''' <summary>SslType  SSL Both </summary>
        Public Const SslType_SslBoth As String = "SslBoth"
#End Region

#Region "Variable"

        ''' <summary>
        ''' Starts as "False" while IsEnable writes "On"/"Off", so the getter has to treat both
        ''' "False" and "Off" as off.
        ''' </summary>
        Private myEnable As String = "False"
        ''' <summary>
        ''' Defaults to the Off mode and is stored without checking against the three SslType
        ''' constants.
        ''' </summary>
        Private mySslType As String = SslType_Off
        Private myPortNo As String = "25"
        Private mySslPortNo As String = "465"
        Private myTimeOut As String = "300"
        ''' <summary>
        ''' Nested settings are created up front so Copy and Equals can call their members without a
        ''' Nothing check.
        ''' </summary>
        Private myMailReceiveSmtpAuthentication As CMailReceiveSmtpAuthentication = New CMailReceiveSmtpAuthentication()
        Private myDomainFilter As CMailReceiveSmtpDomainFilter = New CMailReceiveSmtpDomainFilter()
        Private myDsnResult As String = "On"
        ''' <summary>
        ''' Stored as text; nothing here parses or bounds the count.
        ''' </summary>
        Private myMaxConnectCount As String = "1"
#End Region

#Region "Eigenschaft"
        Public Property Enable() As String
            Set(ByVal value As String)
                myEnable = value
            End Set
            Get
                Return myEnable
            End Get
        End Property

        Public Property SslType() As String
            Set(ByVal value As String)
                mySslType = value
            End Set
            Get
                Return mySslType
            End Get
        End Property

        Public Property PortNo() As String
            Set(ByVal value As String)
                myPortNo = value
            End Set
            Get
                Return myPortNo
            End Get
        End Property

        Public Property SslPortNo() As String
            Set(ByVal value As String)
                mySslPortNo = value
            End Set
            Get
                Return mySslPortNo
            End Get
        End Property

        Public Property TimeOut() As String
            Set(ByVal value As String)
                myTimeOut = value
            End Set
            Get
                Return myTimeOut
            End Get
        End Property

        Public Property MailReceiveSmtpAuthentication() As CMailReceiveSmtpAuthentication
            Set(ByVal value As CMailReceiveSmtpAuthentication)
                myMailReceiveSmtpAuthentication = value
            End Set
            Get
                Return myMailReceiveSmtpAuthentication
            End Get
        End Property

        Public Property DomainFilter() As CMailReceiveSmtpDomainFilter
            Set(ByVal value As CMailReceiveSmtpDomainFilter)
                myDomainFilter = value
            End Set
            Get
                Return myDomainFilter
            End Get
        End Property

        Public Property DsnResult() As String
            Set(ByVal value As String)
                myDsnResult = value
            End Set
            Get
                Return myDsnResult
            End Get
        End Property

        Public Property MaxConnectCount() As String
            Set(ByVal value As String)
                myMaxConnectCount = value
            End Set
            Get
                Return myMaxConnectCount
            End Get
        End Property
#End Region

#Region "Methoden"

        ''' <summary>
        ''' Assigns the seven strings directly and sets the authentication and domain filter objects
        ''' to what their own Copy methods return.
        ''' </summary>
        Public Function Copy() As CMailReceiveSmtp

            Dim rtn As CMailReceiveSmtp = New CMailReceiveSmtp()
            With rtn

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

            Return rtn
        End Function

        ''' <summary>
        ''' Compares strings ordinally, so Enable "True" and "On" differ even though both read
        ''' IsEnable as True. It returns False at the first mismatch, and a Nothing argument or
        ''' field throws NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CMailReceiveSmtp) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not SslType.Equals(.SslType) Then
                    Return False
                End If
                If Not PortNo.Equals(.PortNo) Then
                    Return False
                End If
                If Not SslPortNo.Equals(.SslPortNo) Then
                    Return False
                End If
                If Not TimeOut.Equals(.TimeOut) Then
                    Return False
                End If
                If Not MailReceiveSmtpAuthentication.Equals(.MailReceiveSmtpAuthentication) Then
                    Return False
                End If
                If Not DomainFilter.Equals(.DomainFilter) Then
                    Return False
                End If
                If Not DsnResult.Equals(.DsnResult) Then
                    Return False
                End If
                If Not MaxConnectCount.Equals(.MaxConnectCount) Then
                    Return False
                End If
            End With

            Return True
        End Function

#End Region

#Region "IENABLE"
        ''' <summary>
        ''' The setter writes "On" or "Off" into Enable; the "Off" text comes from SslType_Off. The
        ''' getter returns False only for exactly "Off" or "False"; other text reads True.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Set(ByVal value As Boolean)
                ' For example, setting IsEnable to False stores "Off", which Equals then treats as
                ' different from a default instance's "False".
                If value = True Then
                    myEnable = "On"
                Else
                    myEnable = CMailReceiveSmtp.SslType_Off
                End If
            End Set
            Get
                ' Any other text, such as "On", "True" or "", reads True, so no stored value makes
                ' this getter throw.
                If myEnable = CMailReceiveSmtp.SslType_Off OrElse myEnable = "False" Then
                    Return False
                End If

                Return True
            End Get
        End Property
#End Region

#Region "ISDSNRESULT"
        <XmlIgnore()> _
        Public Property IsDsnResult() As Boolean
            Set(ByVal value As Boolean)

                ' True writes "On" and False writes "Off", reusing the Off text from SslType_Off.
                If value = True Then
                    myDsnResult = "On"
                Else
                    myDsnResult = CMailReceiveSmtp.SslType_Off
                End If
            End Set
            Get
                ' Only exactly "Off" reads False. Unlike IsEnable, "False" reads True here, so
                ' DsnResult "False" gives IsDsnResult True.
                If myDsnResult = CMailReceiveSmtp.SslType_Off Then
                    Return False
                End If

                Return True
            End Get
        End Property
#End Region

    End Class
End Namespace
