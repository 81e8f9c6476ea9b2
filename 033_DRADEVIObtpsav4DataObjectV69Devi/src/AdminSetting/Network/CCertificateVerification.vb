' Holds certificate verification settings for XmlSerializer under the type name
' CertificateVerification: an On/Off switch, a timeout, a service address and a nested proxy
' object. Copy and Equals walk these four values in order and take Proxy through its own Copy and
' Equals. IsEnable presents the Enable text as a Boolean, mapping "On" to True, and writes "On" or
' "Off" back.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' CertificateVerificationクラス
    ''' </summary>
    <XmlType("CertificateVerification")> _
    Public Class CCertificateVerification
        ''' <summary>
        ''' On
        ''' </summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>
        ''' Off
        ''' </summary>
        Public Const COMMON_OFF As String = "Off"


        ''' <summary>
        ''' Starts empty, which matches neither COMMON_ON nor COMMON_OFF until IsEnable is read or
        ''' set.
        ''' </summary>
        Private myEnable As String = ""
        Private myTimeOut As String = ""
        Private myServiceAddress As String = ""
        ''' <summary>
        ''' Created at construction so Copy and Equals can call into it. Assigning Nothing to Proxy
        ''' makes both methods throw.
        ''' </summary>
        Private myProxy As New CProxy


        ''' <summary>
        ''' Enable
        ''' </summary>
        Public Property Enable() As String
            Get
                Return Me.myEnable
            End Get
            Set(ByVal value As String)
                Me.myEnable = value
            End Set
        End Property


        ''' <summary>
        ''' タイムアウト（秒）
        ''' </summary>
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
        Public Property ServiceAddress() As String
            Get
                Return Me.myServiceAddress
            End Get
            Set(ByVal value As String)
                Me.myServiceAddress = value
            End Set
        End Property


        ''' <summary>
        ''' Proxy設定
        ''' </summary>
        Public Property Proxy() As CProxy
            Get
                Return Me.myProxy
            End Get
            Set(ByVal value As CProxy)
                Me.myProxy = value
            End Set
        End Property


        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub


        ''' <summary>
        ''' データコピー.
        ''' </summary>
        ''' <returns>コピーしたインスタンス</returns>
        Public Function Copy() As CCertificateVerification
            Dim mySample As New CCertificateVerification
            With mySample
                .Enable = Me.Enable
                .TimeOut = Me.TimeOut
                .ServiceAddress = Me.ServiceAddress
                .Proxy = Me.Proxy.Copy()
            End With
            Return mySample
        End Function


        ''' <summary>
        ''' 等価判定
        ''' </summary>
        ''' <param name="objInfo">比較するデータクラス</param>
        ''' <returns>True:等しい False:等しくない</returns>
        Public Overloads Function Equals(ByVal objInfo As CCertificateVerification) As Boolean
            ' objInfo and Me's strings must not be Nothing. String.Equals is case-sensitive, so
            ' "on" and "On" differ.
            With objInfo
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

                If Not Me.TimeOut.Equals(.TimeOut) Then
                    Return False
                End If

                If Not Me.ServiceAddress.Equals(.ServiceAddress) Then
                    Return False
                End If

                If Not Me.Proxy.Equals(.Proxy) Then
                    Return False
                End If
            End With
            Return True
        End Function

        ''' <summary>
        ''' Kept out of the XML so only Enable is serialized.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Reading IsEnable writes "Off" into an empty Enable, so a read changes state. If
                ' Enable is "" and a Copy was taken earlier, reading IsEnable on the original
                ' makes Equals between the two return False.
                If Me.myEnable Is Nothing OrElse Me.myEnable.Length = 0 Then
                    Me.myEnable = COMMON_OFF
                End If

                ' Only the exact text "On" counts as enabled; "Off", "on" or any other text
                ' returns False.
                If Me.myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes one of the two constants, so after any set Enable is either "On" or
                ' "Off".
                If value Then
                    Me.myEnable = COMMON_ON
                Else
                    Me.myEnable = COMMON_OFF
                End If
            End Set
        End Property
    End Class
End Namespace
