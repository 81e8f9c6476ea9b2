' Holds the SMTP mail-receive settings as strings for XML serialization, with nested
' authentication and domain-filter objects. Most properties are plain wrappers around their
' fields. IsEnable and IsDsnResult add Boolean views over the On/Off texts and are left out of the
' XML. Copy builds a new instance property by property and hands the two nested objects to their
' own Copy. Equals compares the same nine properties in the same order and stops at the first
' mismatch.
Namespace AdminSetting.Network
    ''' <summary>
    ''' Class3 Mail Receive Smtp
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Network")> _
    Public Class CMailReceiveSmtp
        ''' <summary>
        ''' Off mode
        ''' </summary>
        Public Const SslType_Off As String = "Off"
        ''' <summary>
        ''' SslOnly mode
        ''' </summary>
        Public Const SslType_SslOnly As String = "SslOnly"
        ''' <summary>
        ''' SslBoth mode
        ''' </summary>
        Public Const SslType_SslBoth As String = "SslBoth"

        ''' <summary>
        ''' CStr(False) yields "False", which IsEnable reads as False, but the IsEnable setter
        ''' writes "On" or "Off", so both spellings can end up stored here.
        ''' </summary>
        Private myEnable As String = CStr(False)
        ''' <summary>
        ''' Defaults to "Off"; the setter accepts any text, not only the three SslType constants.
        ''' </summary>
        Private mySslType As String = SslType_Off
        ''' <summary>
        ''' Ports and timeout are kept as text, and nothing in this class parses or range-checks
        ''' them.
        ''' </summary>
        Private myPortNo As String = "25"
        Private mySslPortNo As String = "465"
        Private myTimeOut As String = "300"
        ''' <summary>
        ''' The nested settings start as new instances so that Copy and Equals can call into them on
        ''' a default object; assigning Nothing through their properties would make those calls
        ''' throw.
        ''' </summary>
        Private myMailReceiveSmtpAuthentication As Parameter.CMailReceiveSmtpAuthentication = New Parameter.CMailReceiveSmtpAuthentication
        Private myDomainFilter As Parameter.CMailReceiveSmtpDomainFilter = New Parameter.CMailReceiveSmtpDomainFilter
        ''' <summary>
        ''' Read by IsDsnResult, where only the exact text "Off" counts as False.
        ''' </summary>
        Private myDsnResult As String = "On"
        Private myMaxConnectCount As String = "1"

        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        Public Property SslType() As String
            Get
                Return mySslType
            End Get
            Set(ByVal Value As String)
                mySslType = Value
            End Set
        End Property

        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal Value As String)
                mySslPortNo = Value
            End Set
        End Property

        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property

        Public Property MailReceiveSmtpAuthentication() As Parameter.CMailReceiveSmtpAuthentication
            Get
                Return myMailReceiveSmtpAuthentication
            End Get
            Set(ByVal Value As Parameter.CMailReceiveSmtpAuthentication)
                myMailReceiveSmtpAuthentication = Value
            End Set
        End Property

        Public Property DomainFilter() As Parameter.CMailReceiveSmtpDomainFilter
            Get
                Return myDomainFilter
            End Get
            Set(ByVal Value As Parameter.CMailReceiveSmtpDomainFilter)
                myDomainFilter = Value
            End Set
        End Property

        Public Property DsnResult() As String
            Get
                Return myDsnResult
            End Get
            Set(ByVal Value As String)
                myDsnResult = Value
            End Set
        End Property

        Public Property MaxConnectCount() As String
            Get
                Return myMaxConnectCount
            End Get
            Set(ByVal Value As String)
                myMaxConnectCount = Value
            End Set
        End Property

        ''' <summary>
        ''' Strings are immutable, so assigning them shares nothing that can change; the two nested
        ''' objects are passed through their own Copy instead of being assigned as the same
        ''' references.
        ''' </summary>
        Public Function Copy() As CMailReceiveSmtp
            Dim obj As CMailReceiveSmtp
            obj = New CMailReceiveSmtp
            With obj
                .Enable = Me.Enable
                .SslType = Me.SslType
                .PortNo = Me.PortNo
                .SslPortNo = Me.SslPortNo
                .TimeOut = Me.TimeOut
                .MailReceiveSmtpAuthentication = Me.MailReceiveSmtpAuthentication.Copy
                .DomainFilter = Me.DomainFilter.Copy
                .DsnResult = Me.DsnResult
                .MaxConnectCount = Me.MaxConnectCount
            End With
            Return obj
        End Function

        ''' <summary>
        ''' This overloads Object.Equals rather than overriding it, so it runs only when the
        ''' argument is typed CMailReceiveSmtp. String checks are ordinal and case-sensitive, so
        ''' "off" differs from "Off". Passing Nothing throws a NullReferenceException at the first
        ''' property access.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMailReceiveSmtp) As Boolean
            Dim obj As CMailReceiveSmtp = objInfo
            If Not Me.Enable.Equals(obj.Enable) Then
                Return False
            End If
            If Not Me.SslType.Equals(obj.SslType) Then
                Return False
            End If
            If Not Me.PortNo.Equals(obj.PortNo) Then
                Return False
            End If
            If Not Me.SslPortNo.Equals(obj.SslPortNo) Then
                Return False
            End If
            If Not Me.TimeOut.Equals(obj.TimeOut) Then
                Return False
            End If
            ' Nested settings are compared through their own Equals, so their rules decide the
            ' match.
            If Not Me.MailReceiveSmtpAuthentication.Equals(obj.MailReceiveSmtpAuthentication) Then
                Return False
            End If
            If Not Me.DomainFilter.Equals(obj.DomainFilter) Then
                Return False
            End If
            If Not Me.DsnResult.Equals(obj.DsnResult) Then
                Return False
            End If
            If Not Me.MaxConnectCount.Equals(obj.MaxConnectCount) Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Convert Enable to Bool Or String
        ''' </summary>
        '''<para>true:Enable=On</para>
        '''<para>false:Enable=Off</para>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' SslType_Off supplies the Off text for Enable and DsnResult, so changing that
                ' constant changes what these flags store and read. Only the exact, case-sensitive
                ' texts "Off" and "False" read False, and every other text reads True.
                If myEnable = SslType_Off OrElse myEnable = "False" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The setter writes only "On" or "Off", so after the first assignment through this
                ' property the default "False" is replaced by "Off".
                If Value Then
                    myEnable = "On"
                Else
                    myEnable = SslType_Off
                End If
            End Set
        End Property

        ''' <summary>
        ''' Convert DsnResult to Bool Or String
        ''' </summary>
        '''<para>true:DsnResult=On</para>
        '''<para>false:DsnResult=Off</para>
        <Xml.Serialization.XmlIgnore()> _
        Public Property IsDsnResult() As Boolean
            Get
                ' Unlike IsEnable, "False" is not treated as off here. For example, with DsnResult
                ' = "False" this returns True, and only "Off" returns False.
                If myDsnResult = SslType_Off Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    myDsnResult = "On"
                Else
                    myDsnResult = SslType_Off
                End If
            End Set
        End Property
    End Class
End Namespace
