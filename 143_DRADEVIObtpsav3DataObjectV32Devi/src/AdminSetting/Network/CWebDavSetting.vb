' Holds the WebDAV settings: an on/off switch stored as "On" or "Off", the proxy settings, a
' connection timeout kept as text, and the character set used for authentication. The constructor
' starts with the switch off, the timeout at "5" and the "Other" character set. Copy duplicates
' the proxy through its own Copy, and Equals compares the four members in order. IsEnable gives a
' Boolean view of the switch and stays out of XML.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Network")> _
   Public Class CWebDavSetting

        'WebDAV機能　有効/無効設定
        Private myEnable As String
        'Webdav プロキシー設定
        Private myProxy As CWebDavProxy
        'WebDAV　接続タイムアウト設定
        Private myTimeOut As String
        '認証文字コード設定(1.1  追加機能:Unicode対応)
        Private myCertificationCharSet As String

        'WebDAV機能　有効/無効設定
        Private Const FUNC_STATUS_ON As String = "On"
        ''' <summary>
        ''' The switch spellings are private, while the character-set constants are public so other
        ''' code can assign them or compare against them.
        ''' </summary>
        Private Const FUNC_STATUS_OFF As String = "Off"
        '認証文字コード設定(1.1  追加機能:Unicode対応)
        Public Const DEF_CERTIFICATIONCHARSET_UTF8 As String = "Utf8"
        Public Const DEF_CERTIFICATIONCHARSET_OTHER As String = "Other"

        Public Property Enable() As String
            Get
                Enable = myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property
        Public Property Proxy() As CWebDavProxy
            Get
                Proxy = myProxy
            End Get
            Set(ByVal Value As CWebDavProxy)
                myProxy = Value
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
        '(1.1.0対応：認証文字代設定追加)
        Public Property CertificationCharSet() As String
            Get
                Return myCertificationCharSet
            End Get
            Set(ByVal value As String)
                myCertificationCharSet = value
            End Set
        End Property
        ''' <summary>
        ''' XmlSerializer runs this constructor before reading XML, so any missing element keeps
        ''' these defaults.
        ''' </summary>
        Public Sub New()
            myEnable = FUNC_STATUS_OFF
            myProxy = New CWebDavProxy
            myTimeOut = "5"
            myCertificationCharSet = DEF_CERTIFICATIONCHARSET_OTHER
        End Sub

        Public Function Copy() As CWebDavSetting
            Dim objInfo As New CWebDavSetting

            With objInfo
                .Enable = Enable
                ' Proxy is the only nested object and gets its own Copy. The strings are assigned
                ' directly.
                .Proxy = Proxy.Copy
                .TimeOut = TimeOut
                .CertificationCharSet = CertificationCharSet
            End With
            Copy = objInfo
        End Function

        ''' <summary>
        ''' Both sides and their members must be non-Nothing. The timeout compares as exact text, so
        ''' "5" and "05" differ.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CWebDavSetting) As Boolean
            With objInfo
                If Not Enable.Equals(.Enable) Then
                    Equals = False
                ElseIf Not Proxy.Equals(.Proxy) Then
                    Equals = False
                ElseIf Not TimeOut.Equals(.TimeOut) Then
                    Equals = False
                ElseIf Not CertificationCharSet.Equals(.CertificationCharSet) Then
                    Equals = False
                Else
                    Equals = True
                End If
            End With
        End Function

        ''XML serializer and BOOL to STRING.
        ''WebDAV Search Status Disable=False(ON/OFF)
        <XmlIgnoreAttribute()>
        Public Property IsEnable() As Boolean
            Get
                ' Only text equal to "Off" reads as False. Any other value, including an empty
                ' string or "False", reads as True, which is the reverse of
                ' CTcpipGeneral.IsIpv6Enable, where only "On" reads as True.
                If myEnable = FUNC_STATUS_OFF Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal value As Boolean)
                ' The setter writes only the two constants, so a value set here reads back
                ' unchanged.
                If value Then
                    myEnable = FUNC_STATUS_ON
                Else
                    myEnable = FUNC_STATUS_OFF
                End If
            End Set
        End Property

    End Class

End Namespace
