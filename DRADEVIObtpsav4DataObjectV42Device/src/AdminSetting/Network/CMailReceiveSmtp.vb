' Holds the device's settings for receiving mail over SMTP as XML-serializable text values, plus
' nested authentication and domain-filter objects. The constructor gives every field a default.
' Copy builds a new instance field by field, and Equals compares field by field, returning False
' at the first mismatch. The two Boolean properties at the end are XmlIgnore views that translate
' the On/Off strings of Enable and DsnResult, so only the string properties reach the XML.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Util
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter


Namespace AdminSetting.Network

    ''' <summary>
    ''' CMailReceiveSmtpクラス
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(TypeName:="MailReceiveSmtp")> _
    Public Class CMailReceiveSmtp

#Region "定数定義"
        ''' <summary>
        ''' Allowed SslType values. IsEnable and IsDsnResult also reuse SslType_Off as their general
        ''' "Off" text.
        ''' </summary>
        Public Const SslType_Off As String = "Off"              'Ssl受信タイプ
        Public Const SslType_SslOnly As String = "SslOnly"      'Ssl受信タイプ
        Public Const SslType_SslBoth As String = "SslBoth"      'Ssl受信タイプ

#End Region

#Region "変数定義"

        ''' <summary>
        ''' Stored as text: the constructor writes "False" while the IsEnable setter writes "On" or
        ''' "Off", so the same disabled state can appear in two forms.
        ''' </summary>
        Private myEnable As String                          'メール受信機能のOnOff
        Private mySslType As String                         'Ssl受信タイプ
        Private myPortNo As String                          'ポート番号
        ''' <summary>
        ''' Port kept apart from PortNo for SSL reception; it defaults to "465", while PortNo
        ''' defaults to "25".
        ''' </summary>
        Private mySslPortNo As String                       'ポート番号
        Private myTimeOut As String                         'TimeOut
        ''' <summary>
        ''' Both nested objects are created in the constructor. Copy and Equals call into them, so
        ''' setting either property to Nothing makes those methods throw NullReferenceException.
        ''' </summary>
        Private myMailReceiveSmtpAuthentication As CMailReceiveSmtpAuthentication
        Private myDomainFilter As CMailReceiveSmtpDomainFilter
        Private myDsnResult As String
        Private myMaxConnectCount As String

#End Region

#Region "プロパティ"

        ''' <summary>
        ''' メール受信機能のOnOff
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Enable() As String
            Get
                Return myEnable
            End Get
            Set(ByVal Value As String)
                myEnable = Value
            End Set
        End Property

        ''' <summary>
        ''' Sslアドレス受信タイプ
        ''' </summary>
        ''' <remarks></remarks>
        Public Property SslType() As String
            Get
                Return mySslType
            End Get
            Set(ByVal Value As String)
                mySslType = Value
            End Set
        End Property

        ''' <summary>
        ''' ポート番号
        ''' </summary>
        ''' <remarks></remarks>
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

        ''' <summary>
        ''' TimeOut
        ''' </summary>
        ''' <remarks></remarks>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property

        Public Property MailReceiveSmtpAuthentication() As CMailReceiveSmtpAuthentication
            Get
                Return myMailReceiveSmtpAuthentication
            End Get
            Set(ByVal Value As CMailReceiveSmtpAuthentication)
                myMailReceiveSmtpAuthentication = Value
            End Set
        End Property

        Public Property DomainFilter() As CMailReceiveSmtpDomainFilter
            Get
                Return myDomainFilter
            End Get
            Set(ByVal Value As CMailReceiveSmtpDomainFilter)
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

#End Region

#Region "コンストラクタ"

        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' Defaults are: receiving disabled, SSL off, ports 25 and 465, timeout "300", DSN "On"
            ' and a connection count of "1". Every string starts non-Nothing, which Equals needs
            ' because it calls String.Equals on this object's own fields.
            myEnable = "False"                      'メール受信機能のOnOff
            mySslType = SslType_Off                 'Sslアドレス受信タイプ
            myPortNo = "25"                         'ポート番号
            mySslPortNo = "465"
            myTimeOut = "300"                       'TimeOut
            myMailReceiveSmtpAuthentication = New CMailReceiveSmtpAuthentication
            myDomainFilter = New CMailReceiveSmtpDomainFilter
            myDsnResult = "On"
            myMaxConnectCount = "1"
        End Sub

#End Region

#Region "メソッド"

        ''' <summary>
        ''' デバイス情報設定クラスのクローンを作成
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CMailReceiveSmtp

            Dim newInfo As New CMailReceiveSmtp()

            With newInfo

                .Enable = Me.Enable
                .SslType = Me.SslType
                .PortNo = Me.PortNo
                .SslPortNo = Me.SslPortNo
                .TimeOut = Me.TimeOut
                ' Strings are assigned directly, since .NET strings are immutable and a shared
                ' reference cannot let one object change the other's text. The nested settings
                ' come from their own Copy methods.
                .MailReceiveSmtpAuthentication = Me.MailReceiveSmtpAuthentication.Copy
                .DomainFilter = Me.DomainFilter.Copy
                .DsnResult = Me.DsnResult
                .MaxConnectCount = Me.MaxConnectCount
            End With

            Return newInfo

        End Function

        ''' <summary>
        ''' メニュー設定値の比較
        ''' </summary>
        ''' <param name="objInfo">CMailReceiveSmtpクラス</param>
        ''' <returns>True:一致、False:不一致</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CMailReceiveSmtp) As Boolean

            ' objInfo must not be Nothing, because reading .Enable from it throws. Strings compare
            ' ordinally and case-sensitively through String.Equals, so "On" and "on" differ.
            With objInfo

                'メール受信機能のOnOff
                If Not (Enable.Equals(.Enable)) Then
                    Return False
                End If

                'Sslアドレス受信タイプ
                If Not (SslType.Equals(.SslType)) Then
                    Return False
                End If

                'ポート番号
                If Not (PortNo.Equals(.PortNo)) Then
                    Return False
                End If

                'ポート番号
                If Not (SslPortNo.Equals(.SslPortNo)) Then
                    Return False
                End If

                'TimeOut
                If Not (TimeOut.Equals(.TimeOut)) Then
                    Return False
                End If

                ' Nested settings are compared through their own Equals methods, after all the
                ' string fields have matched.
                If Not (MailReceiveSmtpAuthentication.Equals(.MailReceiveSmtpAuthentication)) Then
                    Return False
                End If

                If Not (DomainFilter.Equals(.DomainFilter)) Then
                    Return False
                End If

                If Not (DsnResult.Equals(.DsnResult)) Then
                    Return False
                End If

                If Not (MaxConnectCount.Equals(.MaxConnectCount)) Then
                    Return False
                End If

            End With

            Return True

        End Function

#End Region

#Region "拡張プロパティ"

        ''' <summary>
        ''' 更新通知
        ''' </summary>
        ''' <remarks></remarks>
        <XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Both "Off" and "False" count as disabled, and any other text reads as enabled,
                ' including Nothing or "", because VB's = treats Nothing as empty text. Example:
                ' "False" gives False and "On" gives True. Equals compares the raw strings, so an
                ' object holding "False" and one holding "Off" both read disabled here yet compare
                ' unequal.
                If myEnable = SslType_Off OrElse myEnable = "False" Then
                    Return False
                Else
                    Return True
                End If
            End Get
            Set(ByVal Value As Boolean)
                If Value Then
                    ' Writing through IsEnable always leaves "On" or "Off", never the
                    ' constructor's "False".
                    myEnable = "On"
                Else
                    myEnable = SslType_Off
                End If
            End Set
        End Property

        <XmlIgnore()> _
        Public Property IsDsnResult() As Boolean
            Get
                ' Only the exact text "Off" reads as false; the default "On" and any other value,
                ' empty or Nothing included, read as true.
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
#End Region

    End Class

End Namespace
