' Holds the settings for receiving mail over SMTP as an XML-serializable object: SSL mode, plain
' and SSL ports, timeout, DSN and connection count, plus nested authentication and domain-filter
' objects. Values are kept as text. The XmlIgnore properties IsEnable and IsDsnResult map that
' text to Booleans using "On" and "Off". The constructor sets defaults, and Copy clones the object
' with separate nested objects. Equals compares every field in order and stops at the first
' difference.
Namespace AdminSetting.Network

    <System.Xml.Serialization.XmlType("MailReceiveSmtp")> _
    Public Class CMailReceiveSmtp
        Private myEnable As String
        Private mySslType As String
        Private myPortNo As String
        Private mySslPortNo As String
        Private myTimeOut As String

        Private myMailReceiveSmtpAuthentication As Parameter.CMailReceiveSmtpAuthentication

        Private myDomainFilter As Parameter.CMailReceiveSmtpDomainFilter

        Private myDsnResult As String
        Private myMaxConnectCount As String

        ''' <summary>
        ''' These are the choices for SslType. The text "Off" in SslType_Off is also what the
        ''' IsEnable and IsDsnResult setters write for False.
        ''' </summary>
        Public Const SslType_Off As String = "Off"
        Public Const SslType_SslOnly As String = "SslOnly"
        Public Const SslType_SslBoth As String = "SslBoth"


        Public Property Enable() As String
            Get
                Enable = myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property SslType() As String
            Get
                SslType = mySslType
            End Get
            Set(ByVal Value As String)
                mySslType = Value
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
        Public Property SslPortNo() As String
            Get
                SslPortNo = mySslPortNo
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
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

        Public Property MailReceiveSmtpAuthentication() As Parameter.CMailReceiveSmtpAuthentication
            Get
                MailReceiveSmtpAuthentication = myMailReceiveSmtpAuthentication
            End Get
            Set(ByVal Value As Parameter.CMailReceiveSmtpAuthentication)
                myMailReceiveSmtpAuthentication = Value
            End Set
        End Property

        Public Property DomainFilter() As Parameter.CMailReceiveSmtpDomainFilter
            Get
                DomainFilter = myDomainFilter
            End Get
            Set(ByVal Value As Parameter.CMailReceiveSmtpDomainFilter)
                myDomainFilter = Value
            End Set
        End Property

        Public Property DsnResult() As String
            Get
                DsnResult = myDsnResult
            End Get
            Set(ByVal Value As String)
                myDsnResult = Value
            End Set
        End Property
        Public Property MaxConnectCount() As String
            Get
                MaxConnectCount = myMaxConnectCount
            End Get
            Set(ByVal Value As String)
                myMaxConnectCount = Value
            End Set
        End Property

        Public Sub New()
            ' Enable starts as "False", which is text the IsEnable setter never writes. After
            ' IsEnable = False the field holds "Off", so Equals then sees a difference from a new
            ' object even though both read as disabled.
            myEnable = "False"
            mySslType = SslType_Off                                                 '2008/01/21
            ' Ports, timeout and connection count are held as text and are not checked as numbers
            ' anywhere in this class.
            myPortNo = "25"
            mySslPortNo = "465"
            myTimeOut = "300"
            myMailReceiveSmtpAuthentication = New Parameter.CMailReceiveSmtpAuthentication
            myDomainFilter = New Parameter.CMailReceiveSmtpDomainFilter             '2007/12/21
            myDsnResult = "On"
            myMaxConnectCount = "1"
        End Sub

        ''' <summary>
        ''' The authentication and domain-filter objects are copied through their own Copy, so the
        ''' clone holds separate objects. If either is Nothing, this throws NullReferenceException.
        ''' </summary>
        Public Function Copy() As CMailReceiveSmtp

            Dim objInfo As New CMailReceiveSmtp
            With objInfo
                .Enable = Enable
                .SslType = SslType                                                   '2008/01/21
                .PortNo = PortNo
                .SslPortNo = SslPortNo
                .TimeOut = TimeOut
                .MailReceiveSmtpAuthentication = MailReceiveSmtpAuthentication.Copy
                .DomainFilter = DomainFilter.Copy                                    '2007/12/21
                .DsnResult = DsnResult
                .MaxConnectCount = MaxConnectCount
            End With

            Copy = objInfo

        End Function

        ''' <summary>
        ''' This is an overload for CMailReceiveSmtp arguments. It compares raw text ordinally and
        ''' returns False at the first mismatch. A Nothing argument, or a Nothing field on this
        ''' instance, throws NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CMailReceiveSmtp) As Boolean

            With objInfo
                If Enable.Equals(.Enable) = False Then
                    Return False
                ElseIf SslType.Equals(.SslType) = False Then                        '2008/01/21
                    Return False                                                    '2008/01/21
                ElseIf PortNo.Equals(.PortNo) = False Then
                    Return False
                ElseIf SslPortNo.Equals(.SslPortNo) = False Then
                    Return False
                ElseIf TimeOut.Equals(.TimeOut) = False Then
                    Return False
                ElseIf MailReceiveSmtpAuthentication.Equals(.MailReceiveSmtpAuthentication) = False Then
                    Return False
                ElseIf DomainFilter.Equals(.DomainFilter) = False Then              '2007/12/21
                    Return False                                                    '2007/12/21
                ElseIf DsnResult.Equals(.DsnResult) = False Then
                    Return False
                ElseIf MaxConnectCount.Equals(.MaxConnectCount) = False Then
                    Return False
                End If
            End With

            Equals = True

        End Function

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Compares against "Off", the value of SslType_Off, and "False". Any other
                ' text, including an empty string, reads as True.
                If myEnable = SslType_Off OrElse myEnable = "False" Then
                    IsEnable = False
                Else
                    IsEnable = True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value = True Then
                    ' Writes "On" for True. The getter tests only for "Off" and "False", so "On"
                    ' reads back as True.
                    myEnable = "On"
                Else
                    myEnable = SslType_Off
                End If
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDsnResult() As Boolean
            Get
                ' Only the exact text "Off" reads as False here; "False", "off" and an empty
                ' string all read as True. IsEnable differs, because it also treats "False" as
                ' off.
                If myDsnResult = SslType_Off Then
                    IsDsnResult = False
                Else
                    IsDsnResult = True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The setter writes "On" or "Off", the same text as the "On" that the constructor
                ' sets as the default.
                If Value = True Then
                    myDsnResult = "On"
                Else
                    myDsnResult = SslType_Off
                End If
            End Set
        End Property
    End Class
End Namespace
