' Holds certificate-verification settings: an on/off flag, a timeout and a service address kept as
' text, plus a nested proxy object. Copy and Equals walk the four properties and hand the proxy to
' CProxy's own Copy and Equals. IsEnable maps the Enable text to a Boolean using the On/Off
' constants, and reading it can rewrite an empty Enable.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

<System.Xml.Serialization.XmlType(TypeName:="CertificateVerification")> _
Public Class CCertificateVerification
    Public Sub New()

    End Sub
#Region "定数"

    ''' <summary>
    ''' IsEnable writes only these two strings and treats only the exact text "On" as true. The
    ''' plain Enable setter accepts any text.
    ''' </summary>
    Public Const COMMON_ON As String = "On"
    Public Const COMMON_OFF As String = "Off"

#End Region

#Region "プロパティ"

    ''' <summary>
    ''' The field starts empty rather than "Off", so a new instance keeps an empty Enable until
    ''' IsEnable is read or set.
    ''' </summary>
    Private myEnable As String = ""
    ''' <summary>
    ''' 証明書検証利用の設定
    ''' </summary>
    ''' <value>証明書検証利用の設定</value>
    ''' <returns>証明書検証利用の設定</returns>
    ''' <remarks></remarks>
    Public Property Enable() As String
        Set(ByVal Value As String)
            myEnable = Value
        End Set
        Get
            Return myEnable
        End Get
    End Property

    Private myTimeOut As String = ""
    ''' <summary>
    ''' 応答時間の設定
    ''' </summary>
    ''' <value>応答時間の設定</value>
    ''' <returns>応答時間の設定</returns>
    ''' <remarks></remarks>
    Public Property TimeOut() As String
        Set(ByVal Value As String)
            myTimeOut = Value
        End Set
        Get
            Return myTimeOut
        End Get
    End Property

    Private myServiceAddress As String = ""
    ''' <summary>
    ''' サービスアドレスの設定
    ''' </summary>
    ''' <value>サービスアドレスの設定</value>
    ''' <returns>サービスアドレスの設定</returns>
    ''' <remarks></remarks>
    Public Property ServiceAddress() As String
        Set(ByVal Value As String)
            myServiceAddress = Value
        End Set
        Get
            Return myServiceAddress
        End Get
    End Property

    Private myProxy As New Parameter.CProxy
    ''' <summary>
    ''' 証明書検証の際に利用するプロキシの設定
    ''' </summary>
    ''' <value>プロキシの設定</value>
    ''' <returns>プロキシの設定</returns>
    ''' <remarks></remarks>
    Public Property Proxy() As Parameter.CProxy
        Set(ByVal Value As Parameter.CProxy)
            myProxy = Value
        End Set
        Get
            Return myProxy
        End Get
    End Property

#End Region

#Region "メソッド"

    ''' <summary>
    ''' 設定値をコピーする
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>値型のものはコピーして終了、参照型のものはインスタンスを取得してからコピーする</remarks>
    Public Function Copy() As CCertificateVerification
        Dim ntwCertificateVerification As New CCertificateVerification
        With ntwCertificateVerification
            .Enable = Enable
            .TimeOut = TimeOut
            .ServiceAddress = ServiceAddress
            ' The proxy goes through CProxy.Copy instead of sharing the reference. If Proxy was
            ' set to Nothing, this line raises NullReferenceException.
            .Proxy = Proxy.Copy
        End With
        Return ntwCertificateVerification
    End Function

    ''' <summary>
    ''' 設定値を比較する
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CCertificateVerification) As Boolean
        With objInfo
            If Not Enable.Equals(.Enable) Then Return False
            If Not TimeOut.Equals(.TimeOut) Then Return False
            If Not ServiceAddress.Equals(.ServiceAddress) Then Return False
            If Not Proxy.Equals(.Proxy) Then Return False
        End With
        Return True
    End Function

#End Region

#Region "プロパティ補助"

    <XmlIgnore()> _
    Public Property IsEnable() As Boolean
        Set(ByVal Value As Boolean)
            If Value Then
                myEnable = COMMON_ON
            Else
                myEnable = COMMON_OFF
            End If
        End Set
        Get
            ' Reading this property has a side effect: an empty or Nothing Enable is replaced with
            ' "Off". For example, two fresh instances compare equal. Once one of them has its
            ' IsEnable read, its Enable is "Off", so Equals against the untouched one returns
            ' False, and it now serializes as Off.
            If myEnable Is Nothing OrElse myEnable.Length = 0 Then
                myEnable = COMMON_OFF
            End If

            ' The match is exact and case-sensitive, so "on" or "True" read as False.
            If myEnable.Equals(COMMON_ON) Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property
#End Region

End Class

End Namespace
