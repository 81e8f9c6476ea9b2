' Holds certificate-verification settings for XML serialization under the name
' CertificateVerification: an On/Off switch, a timeout and a service address as strings, plus a
' nested CProxy. IsEnable is a Boolean view of the same Enable field that XmlSerializer skips.
' Copy clones the proxy through its own Copy, and Equals compares the four properties in the order
' Copy sets them.
Option Explicit On
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' CCertificateVerification
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="CertificateVerification")> _
    Public Class CCertificateVerification

#Region "Const"
        ''' <summary>
        ''' MIB値定数
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"
#End Region

#Region "Property"
        ''' <summary>
        ''' CertificateVerification 有効無効設定
        ''' </summary>
        ''' <value>True/False</value>
        ''' <returns>True/False</returns>
        ''' <remarks>Enable/Disable</remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property
        ''' <summary>
        ''' Starts empty, not "Off". The IsEnable getter writes "Off" here on its first read, after
        ''' which Equals sees "Off" instead of "".
        ''' </summary>
        Private myEnable As String = ""

        ''' <summary>
        ''' TimeOut(Minute)設定
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property
        ''' <summary>
        ''' TimeOut is kept as unparsed text. The empty default, or any other string, is stored and
        ''' compared exactly as given.
        ''' </summary>
        Private myTimeOut As String = ""

        ''' <summary>
        ''' ServiceAddress設定
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property ServiceAddress() As String
            Get
                Return myServiceAddress
            End Get
            Set(ByVal value As String)
                myServiceAddress = value
            End Set
        End Property
        Private myServiceAddress As String = ""

        ''' <summary>
        ''' Proxy設定
        ''' </summary>
        ''' <value>CProxy</value>
        ''' <returns>CProxy</returns>
        Public Property Proxy() As CProxy
            Get
                Return myProxy
            End Get
            Set(ByVal value As CProxy)
                myProxy = value
            End Set
        End Property

        ''' <summary>
        ''' Built eagerly so Copy and Equals can call into Proxy on a new instance. Setting Proxy to
        ''' Nothing makes both throw NullReferenceException.
        ''' </summary>
        Private myProxy As New CProxy


#End Region

#Region "Constructor"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub
#End Region

        ''' <summary>
        ''' マシン情報をディープコピーする
        ''' </summary>
        Public Function Copy() As CCertificateVerification
            Dim objInfo As New CCertificateVerification

            objInfo.Enable = Me.Enable
            objInfo.TimeOut = Me.TimeOut
            objInfo.ServiceAddress = Me.ServiceAddress
            ' The clone receives the object CProxy.Copy returns instead of the source's own proxy
            ' reference.
            objInfo.Proxy = Me.Proxy.Copy()

            Return objInfo
        End Function

        ''' <summary>
        ''' 自身と指定されたオブジェクトが等しいかどうか評価する
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CCertificateVerification) As Boolean
            ' objInfo and all string fields on this side must be non-Nothing. String comparison is
            ' ordinal, and the first mismatch returns False.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then Return False
                If Not Me.TimeOut.Equals(.TimeOut) Then Return False
                If Not Me.ServiceAddress.Equals(.ServiceAddress) Then Return False
                If Not Me.Proxy.Equals(.Proxy) Then Return False
            End With
            Return True
        End Function

#Region "Property"
        ''' <summary>
        ''' CertificateVerification 有効無効設定
        ''' </summary>
        ''' <value>True/False</value>
        ''' <returns>True/False</returns>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Nothing and "" are normalized to "Off" in the field itself, so this getter
                ' changes state. For example, a new instance read once holds "Off" afterwards.
                If Me.myEnable Is Nothing _
                OrElse Me.myEnable.Length = 0 Then
                    Me.myEnable = CCertificateVerification.COMMON_OFF
                End If
                ' Only the exact text "On" yields True. Any other text, such as "on" or "Enable",
                ' reads as False and is not rewritten.
                If Me.myEnable.Equals(CCertificateVerification.COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value Then
                    Me.myEnable = CCertificateVerification.COMMON_ON
                Else
                    Me.myEnable = CCertificateVerification.COMMON_OFF
                End If
            End Set
        End Property
#End Region
    End Class
End Namespace
