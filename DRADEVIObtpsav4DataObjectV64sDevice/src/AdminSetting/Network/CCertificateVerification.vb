' Holds the certificate-verification settings: an On/Off enable flag, a timeout, a service address
' and a nested CProxy. XML serialization goes through the text properties. IsEnable is excluded
' from XML and gives a Boolean view of the same Enable text. Copy duplicates the values, and the
' typed Equals compares them in declaration order.
Option Explicit On 

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>
    ''' 証明書検証設定情報
    ''' </summary>
    <XmlType(TypeName:="CertificateVerification")> _
    Public Class CCertificateVerification

        ''' <summary>有効</summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>無効</summary>
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' 有効
        ''' </summary>
        Private myEnable As String = ""

        ''' <summary>
        ''' プロトコルタイアウト
        ''' </summary>
        Private myTimeOut As String = ""

        ''' <summary>
        ''' アクセスアドレス
        ''' </summary>
        Private myServiceAddress As String = ""

        ''' <summary>
        ''' プロキシ設定
        ''' </summary>
        Private myProxy As New CProxy

        ''' <summary>
        ''' 有効
        ''' </summary>
        Public Property Enable() As String
            Get
                ' A new instance holds an empty string here. Reading IsEnable replaces that empty
                ' string with "Off".
                Return myEnable
            End Get
            Set(ByVal value As String)
                myEnable = value
            End Set
        End Property

        ''' <summary>
        ''' プロトコルタイアウト
        ''' </summary>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal value As String)
                myTimeOut = value
            End Set
        End Property

        ''' <summary>
        ''' アクセスアドレス
        ''' </summary>
        Public Property ServiceAddress() As String
            Get
                Return myServiceAddress
            End Get
            Set(ByVal value As String)
                myServiceAddress = value
            End Set
        End Property

        ''' <summary>
        ''' プロキシ設定
        ''' </summary>
        Public Property Proxy() As CProxy
            Get
                ' Returns the held CProxy itself, so changes through it change this instance.
                Return myProxy
            End Get
            Set(ByVal value As CProxy)
                myProxy = value
            End Set
        End Property

        ''' <summary>
        ''' Overloadsコンストラクタ
        ''' </summary>
        Public Sub New()
            '有効
            myEnable = ""
            'プロトコルタイアウト
            myTimeOut = ""
            'アクセスアドレス
            myServiceAddress = ""
            'プロキシ
            myProxy = New CProxy
        End Sub

        ''' <summary>
        ''' Copyメソッド
        ''' </summary>
        ''' <returns>CCertificateVerificationインスタンス</returns>
        Public Function Copy() As CCertificateVerification
            Dim neworg As New CCertificateVerification
            With neworg
                .Enable = Me.Enable
                .TimeOut = Me.TimeOut
                .ServiceAddress = Me.ServiceAddress
                ' The proxy is assigned CProxy.Copy's result instead of this instance's reference,
                ' so Proxy must not be Nothing.
                .Proxy = Me.Proxy.Copy
            End With
            Return neworg
        End Function

        ''' <summary>
        ''' Equalsメソッド
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CCertificateVerification) As Boolean
            ' objInfo must not be Nothing. Comparison is ordinal and case-sensitive, and it stops
            ' at the first mismatch.
            With objInfo

                '有効
                If Not Me.Enable.Equals(.Enable) Then
                    Return False
                End If

                'プロトコルタイアウト
                If Not Me.TimeOut.Equals(.TimeOut) Then
                    Return False
                End If

                'アクセスアドレス
                If Not Me.ServiceAddress.Equals(.ServiceAddress) Then
                    Return False
                End If

                'プロキシ
                If Not Me.Proxy.Equals(.Proxy) Then
                    Return False
                End If

            End With
            Return True
        End Function

        ''' <summary>
        ''' XmlIgnore keeps this property out of the XML, so only the Enable text is serialized.
        ''' </summary>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' This getter writes to the field. After a read, a new instance's "" becomes
                ' "Off", so Equals against an unread new instance then returns False.
                If myEnable Is Nothing OrElse myEnable.Length = 0 Then
                    myEnable = COMMON_OFF
                End If
                ' Only the exact text "On" gives True. Values such as "on" or "True" give False.
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                If value = True Then
                    ' The setter writes only COMMON_ON or COMMON_OFF, so Enable text set through
                    ' IsEnable always matches one of the constants.
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property


    End Class

End Namespace
