' Holds the settings for accepting mail over SMTP, serialized as MailReceiveSmtp: an on/off flag,
' an SSL mode, plain and SSL ports, a timeout, a maximum connection count, a delivery-status flag,
' and nested authentication and domain-filter objects. The Imports line lets the nested Parameter
' types be named without a prefix. Copy and Equals cover the nine stored members in the same
' order. The IsEnable and IsDsnResult Boolean views are left out of XML and follow their own text
' rules: their setters write "On" or "Off", while Enable itself starts as "False".
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>
    ''' CMailReceiveSmtp
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(TypeName:="MailReceiveSmtp")> _
    Public Class CMailReceiveSmtp

        ''' <summary>Enable SMTP Reception</summary>
        ''' <remarks>True(ON):On,False:Off</remarks>
        Private myEnable As String = "False"

        ''' <summary>Ssl type</summary>
        ''' <remarks>Any(Off), SslOnly, SslBoth</remarks>
        Private mySslType As String = SslType_Off

        ''' <summary>SMTP Port No</summary>
        ''' <remarks>0-65535</remarks>
        Private myPortNo As String = "25"

        ''' <summary>SMTP Port No in SSL</summary>
        ''' <remarks>0-65535</remarks>
        Private mySslPortNo As String = "465"

        ''' <summary>TimeOut</summary>
        ''' <remarks>TimeOut(ms)</remarks>
        Private myTimeOut As String = "300"

        ''' <summary>MailReceiveSmtpAuthentication</summary>
        ''' <remarks>CMailReceiveSmtpAuthentication</remarks>
        Private myMailReceiveSmtpAuthentication As New CMailReceiveSmtpAuthentication

        ''' <summary>Domain Filter</summary>
        ''' <remarks>CMailReceiveSmtpDomainFilter</remarks>
        Private myDomainFilter As New CMailReceiveSmtpDomainFilter

        ''' <summary>DsnResult</summary>
        ''' <remarks>DsnResult("On" / "Off" )</remarks>
        Private myDsnResult As String = "On"

        ''' <summary>MaxConnectCount</summary>
        ''' <remarks>MaxConnectCount(1-50)</remarks>
        Private myMaxConnectCount As String = "1"


        ''' <summary>
        ''' Text values for SslType. SslType_Off ("Off") is also reused by IsEnable and IsDsnResult
        ''' as their off value.
        ''' </summary>
        Public Const SslType_Off As String = "Off"
        Public Const SslType_SslOnly As String = "SslOnly"
        Public Const SslType_SslBoth As String = "SslBoth"

        ''' <summary>Enable SMTP Reception</summary>
        ''' <value>True(ON):On,False(OFF):Off</value>
        ''' <returns>True(ON):On,False(OFF):Off</returns>
        Public Property Enable() As String
            Get
                ' Starts as "False". IsEnable reads this field by direct text comparison rather
                ' than by conversion.
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property

        ''' <summary>Ssl type </summary>
        ''' <value>Any(Off), SslOnly, SslBoth</value>
        ''' <returns>Any(Off), SslOnly, SslBoth</returns>
        Public Property SslType() As String
            Get
                ' Defaults to SslType_Off ("Off"); "SslOnly" and "SslBoth" are the other defined
                ' values, and the setter does not validate.
                Return Me.mySslType
            End Get
            Set(ByVal value As String)
                Me.mySslType = value
            End Set
        End Property

        ''' <summary>SMTP Port No</summary>
        ''' <value>100000(0-65535)</value>
        ''' <returns>100000(0-65535)</returns>
        Public Property PortNo() As String
            Get
                ' Defaults to "25", the usual SMTP port, while SslPortNo defaults to "465". Both
                ' are text, so the setter takes any string.
                Return Me.myPortNo
            End Get
            Set(ByVal value As String)
                Me.myPortNo = value
            End Set
        End Property

        ''' <summary>SMTP Port No in SSL</summary>
        ''' <value>100000(0-65535)</value>
        ''' <returns>100000(0-65535)</returns>
        Public Property SslPortNo() As String
            Get
                Return mySslPortNo
            End Get
            Set(ByVal value As String)
                mySslPortNo = value
            End Set
        End Property

        ''' <summary>TimeOut</summary>
        ''' <value>TimeOut(ms)</value>
        ''' <returns>TimeOut(回)</returns>
        Public Property TimeOut() As String
            Get
                ' Defaults to "300" and is stored as text with no range check.
                Return Me.myTimeOut
            End Get
            Set(ByVal value As String)
                Me.myTimeOut = value
            End Set
        End Property

        ''' <summary>MailReceiveSmtpAuthentication</summary>
        ''' <value>CMailReceiveSmtpAuthentication</value>
        ''' <returns>CMailReceiveSmtpAuthentication</returns>
        Public Property MailReceiveSmtpAuthentication() As CMailReceiveSmtpAuthentication
            Get
                ' Live nested object. Copy uses its Copy and Equals uses its Equals, so assigning
                ' Nothing makes both throw.
                Return Me.myMailReceiveSmtpAuthentication
            End Get
            Set(ByVal value As CMailReceiveSmtpAuthentication)
                Me.myMailReceiveSmtpAuthentication = value
            End Set
        End Property

        ''' <summary>Domain Filter</summary>
        ''' <value>CMailReceiveSmtpDomainFilter</value>
        ''' <returns>CMailReceiveSmtpDomainFilter</returns>
        Public Property DomainFilter() As CMailReceiveSmtpDomainFilter
            Get
                ' Live nested object, handled through its own Copy and Equals like the
                ' authentication settings.
                Return Me.myDomainFilter
            End Get
            Set(ByVal value As CMailReceiveSmtpDomainFilter)
                Me.myDomainFilter = value
            End Set
        End Property

        ''' <summary>DsnResult</summary>
        ''' <value>DsnResult("On" / "Off" )</value>
        ''' <returns>DsnResult("On" / "Off" )</returns>
        Public Property DsnResult() As String
            Get
                ' Defaults to "On". IsDsnResult treats only "Off" as disabled.
                Return Me.myDsnResult
            End Get
            Set(ByVal value As String)
                Me.myDsnResult = value
            End Set
        End Property

        ''' <summary>MaxConnectCount</summary>
        ''' <value>MaxConnectCount(1-50)</value>
        ''' <returns>MaxConnectCount(1-50)</returns>
        Public Property MaxConnectCount() As String
            Get
                ' Defaults to "1". The documented 1 to 50 range is not checked, since the value is
                ' plain text.
                Return Me.myMaxConnectCount
            End Get
            Set(ByVal value As String)
                Me.myMaxConnectCount = value
            End Set
        End Property

        ''' <summary>
        ''' CMailReceiveSmtp
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        '''コピーを作成する
        ''' </summary>
        ''' <returns>コピーされた自身</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CMailReceiveSmtp
            ' All nine stored members are set on a fresh instance; the two nested ones receive
            ' their own Copy.
            Dim objNew As New CMailReceiveSmtp

            objNew.Enable = Me.Enable
            objNew.SslType = Me.SslType
            objNew.PortNo = Me.PortNo
            objNew.SslPortNo = Me.SslPortNo
            objNew.TimeOut = Me.TimeOut
            objNew.MailReceiveSmtpAuthentication = Me.MailReceiveSmtpAuthentication.Copy
            objNew.DomainFilter = Me.DomainFilter.Copy
            objNew.DsnResult = Me.DsnResult
            objNew.MaxConnectCount = Me.MaxConnectCount

            Return objNew
        End Function

        ''' <summary>
        '''比較
        ''' </summary>
        ''' <param name="objInfo">対象オブジェクト</param>
        ''' <returns>True:等しい False:異なる</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CMailReceiveSmtp) As Boolean

            ' objInfo must not be Nothing. Members are compared in declaration order with ordinal
            ' string comparison, so "On" and "True" differ even though IsEnable reads both as
            ' True.
            With objInfo
                '' メンバ変数ごとに比較する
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

            'すべての判定をパスした場合、等しいと判定する
            Return True

        End Function

        ''' <summary>Is Enable ?</summary>
        ''' <value>True(ON):On,False(OFF):Off</value>
        ''' <returns> "On ,Off"</returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Exactly "Off" or "False" reads as disabled, and any other text reads as enabled.
                ' For example, the initial "False" gives False, while "True" or "On" give True.
                ' Nothing is converted, so no stored value can make this getter throw.
                If Me.myEnable = SslType_Off OrElse Me.myEnable = "False" Then
                    Return False
                Else
                    Return True
                End If

            End Get
            Set(ByVal value As Boolean)
                If value Then
                    ' Writes "On" rather than "True". After IsEnable = True, Enable returns "On",
                    ' and Equals sees that as different from an instance holding "True".
                    Me.myEnable = "On"
                Else
                    ' Writes "Off" (SslType_Off) rather than "False"; the getter reads either text
                    ' as disabled.
                    Me.myEnable = SslType_Off
                End If
            End Set
        End Property

        ''' <summary>Is DsnResult?</summary>
        ''' <value>True on "DsnResult"</value>
        ''' <returns>True on "DsnResult"</returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsDsnResult() As Boolean
            Get
                ' Only the exact text "Off" reads as False. The default "On" and any other text
                ' read as True.
                If Me.myDsnResult = SslType_Off Then
                    Return False
                Else
                    Return True
                End If

            End Get
            Set(ByVal value As Boolean)
                If value Then
                    ' Writes the same "On"/"Off" text that DsnResult documents, so both properties
                    ' stay consistent.
                    Me.myDsnResult = "On"
                Else
                    Me.myDsnResult = SslType_Off
                End If
            End Set
        End Property

    End Class

End Namespace
