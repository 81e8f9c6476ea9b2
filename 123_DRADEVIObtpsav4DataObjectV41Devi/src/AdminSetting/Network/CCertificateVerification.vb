' Holds certificate verification settings: an on/off flag as text, a timeout, a service address
' and a nested proxy object, serialized under the type name CertificateVerification. Copy and
' Equals cover all four members and delegate the proxy to its own Copy and Equals. IsEnable maps
' the text "On" and "Off" to a Boolean and is excluded from XML, so only the text form is written.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    <System.Xml.Serialization.XmlType(TypeName:="CertificateVerification")> _
    Public Class CCertificateVerification

#Region "コンスト"

        ''' <summary>
        ''' These are the only two values IsEnable writes. On read, only the exact text "On" counts
        ''' as enabled.
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        Public Const COMMON_OFF As String = "Off"

#End Region

#Region "メンバー変数"

        '有効/無効
        Private myEnable As String = ""

        'タイムアウト
        Private myTimeOut As String = ""

        'サービスアドレス
        Private myServiceAddress As String = ""

        'プロキシ
        Private myProxy As CProxy = New CProxy()

#End Region

#Region "プロパティ"

        ''' <summary>
        ''' Enable starts empty and is returned here as raw text. IsEnable, by contrast, turns empty
        ''' text into "Off" when read.
        ''' </summary>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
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

        Public Property ServiceAddress() As String
            Get
                Return myServiceAddress
            End Get
            Set(ByVal value As String)
                myServiceAddress = value
            End Set
        End Property

        ''' <summary>
        ''' The getter returns the live proxy object. To get an independent one, use Copy rather
        ''' than this property.
        ''' </summary>
        Public Property Proxy() As CProxy
            Get
                Return myProxy
            End Get
            Set(ByVal value As CProxy)
                myProxy = value
            End Set
        End Property
#End Region

#Region "コンストラクタ"

        ''' <summary> 
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub

#End Region

#Region "機能"

        ''' <summary>
        ''' CCertificateVerification クラスのインスタンスと同じ情報をもつ、別のCCertificateVerificationクラスのインスタンスを生成します。
        ''' </summary>
        ''' <returns>生成された CCertificateVerification クラスのインスタンス</returns>
        Public Function Copy() As CCertificateVerification

            Dim objInstance As New CCertificateVerification
            With objInstance
                ' 情報を取得
                .Enable = Enable
                .TimeOut = TimeOut
                .ServiceAddress = ServiceAddress
                ' Proxy must not be Nothing. Its Copy supplies the new instance's proxy.
                .Proxy = Proxy.Copy()
            End With
            Return objInstance
        End Function

        ''' <summary>
        ''' 指定したCCertificateVerificationクラスの情報がこのインスタンスと同じかどうかをテストします。
        ''' </summary>
        ''' <param name="objInfo">このインスタンスと比較するCCertificateVerificationクラス</param>
        ''' <returns>オブジェクトが同じ情報であればTrue、異なれば False</returns>
        Public Function Equals(ByVal objInfo As CCertificateVerification) As Boolean

            With objInfo
                ' objInfo must not be Nothing. The proxy is compared only after the three text
                ' members match exactly.
                If Not Enable.Equals(.Enable) Then
                    Return False
                End If
                If Not TimeOut.Equals(.TimeOut) Then
                    Return False
                End If
                If Not ServiceAddress.Equals(.ServiceAddress) Then
                    Return False
                End If
                If Not Proxy.Equals(.Proxy) Then
                    Return False
                End If
            End With
            Return True
        End Function

#End Region

#Region "プロパティ(Ignore)"

        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Reading IsEnable writes back: an Enable that is Nothing or empty becomes "Off".
                ' Take two fresh instances and read IsEnable on one of them. That one now holds
                ' "Off" while the other still holds empty text, so Equals returns False.
                If (myEnable Is Nothing) OrElse (myEnable.Length = 0) Then
                    myEnable = COMMON_OFF
                End If

                ' The match is case-sensitive and exact, so "on", "ON" or "True" all read as
                ' False.
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)

                If value Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property
#End Region

    End Class
End Namespace
