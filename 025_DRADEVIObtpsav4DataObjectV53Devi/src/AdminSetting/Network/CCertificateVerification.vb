' Holds the certificate verification settings: an enable flag, a timeout, a service address and a
' nested Parameter.CProxy. IsEnable maps the flag through COMMON_ON and COMMON_OFF rather than
' converting text to Boolean. Reading IsEnable may rewrite Enable, so the order of reads and
' comparisons matters. Copy and Equals hand the proxy to CProxy's own Copy and Equals.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
#Region "CCertificateVerification (CertificateVerification)"
    ''' <summary>
    ''' ネットワーク-Protocol(Server)-Certificate Verification設定
    ''' </summary>
    ''' <remarks></remarks>
    <XmlTypeAttribute(TypeName:="CertificateVerification")> _
    Public Class CCertificateVerification

        ''' <summary>
        ''' Enable starts empty here, and the first read of IsEnable turns it into "Off".
        ''' </summary>
        Public Sub New()
            '初期表示時の画面のデフォルト仕様
            Me.myEnable = ""                                'Enable/Disable
            Me.myTimeOut = ""                               'Timeout
            Me.myServiceAddress = ""                        'サービスアドレス
            ' A CProxy is created so Copy and Equals can call into Proxy on a new instance.
            Me.myProxy = New CProxy                         'プロキシ設定
        End Sub

        Public Const COMMON_ON As String = "On"                'On
        Public Const COMMON_OFF As String = "Off"              'OFF

        Private myEnable As String                   'Certificate Verification利用可否(Enable/Disable)
        Private myTimeOut As String                  'Timeout
        Private myServiceAddress As String           'サービスアドレス
        Private myProxy As Parameter.CProxy                     'プロキシ設定

        ''' <summary>
        ''' Certificate Verification利用可否(Enable/Disable)
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property
        ''' <summary>
        ''' Timeout
        ''' </summary>
        ''' <remarks></remarks>
        Public Property TimeOut() As String
            Get
                Return Me.myTimeOut
            End Get
            Set(ByVal value As String)
                Me.myTimeOut = value
            End Set
        End Property
        ''' <summary>
        ''' サービスアドレス
        ''' </summary>
        ''' <remarks></remarks>
        Public Property ServiceAddress() As String
            Get
                Return Me.myServiceAddress
            End Get
            Set(ByVal value As String)
                Me.myServiceAddress = value
            End Set
        End Property
        ''' <summary>
        ''' プロキシ設定
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Proxy() As Parameter.CProxy
            Get
                Return Me.myProxy
            End Get
            Set(ByVal value As Parameter.CProxy)
                Me.myProxy = value
            End Set
        End Property

        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCertificateVerification
            Dim cloneInfo As New CCertificateVerification
            With cloneInfo
                .Enable = Me.Enable
                .TimeOut = Me.TimeOut
                .ServiceAddress = Me.ServiceAddress
                ' Proxy.Copy gives the clone its own proxy object.
                .Proxy = Me.Proxy.Copy()
            End With
            Return cloneInfo
        End Function

        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CCertificateVerification) As Boolean
            With objInfo
                ' Ordinal, case-sensitive comparison. Because IsEnable can change "" to "Off", two
                ' instances that compared equal can compare unequal after only one of them had
                ' IsEnable read.
                If Not (Me.Enable.Equals(.Enable)) Then Return (False)
                If Not (Me.TimeOut.Equals(.TimeOut)) Then Return (False)
                If Not (Me.ServiceAddress.Equals(.ServiceAddress)) Then Return (False)
                If Not (Me.Proxy.Equals(.Proxy)) Then Return (False)
            End With
            Return True
        End Function

#Region "Extension"

        ''' <summary>
        ''' CertificateVerification(True/False)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' A missing value is set to COMMON_OFF as a side effect of reading. A getter call
                ' can therefore change the stored Enable, and with it what gets serialized.
                If myEnable Is Nothing OrElse myEnable.Length = 0 Then
                    myEnable = COMMON_OFF
                End If

                ' Exact, case-sensitive match: only "On" yields True, while "on", "Enable" or
                ' "True" yield False.
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes only COMMON_ON or COMMON_OFF, so after any assignment Enable
                ' holds one of these two constants.
                If value Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property

#End Region
    End Class
#End Region
End Namespace
