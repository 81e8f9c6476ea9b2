' Holds the network admin settings as XML-serializable data objects, one class per feature:
' BMLinks printing, Bonjour, certificate verification, FTP client, FTP server, HTTP, IEEE 802.1X,
' IP filtering and IPP. Scalar values are kept as strings, and grouped settings are objects from
' the Parameter namespace. The public parameterless constructors and read/write properties let
' XmlSerializer build and fill each class under the name in its XmlType attribute. Every class
' offers Copy, which fills a new instance and passes nested objects through their own Copy, and
' Equals, which compares field by field and returns False at the first difference. Several classes
' add Boolean Is... properties marked XmlIgnore that convert the stored string to and from a
' Boolean, so only the string form is serialized.
Namespace AdminSetting.Network

    ''' <summary>
    ''' クラス定義（C Bmlinks Setting/Network）
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType("BmlinksSetting")> _
    Public Class CBmlinksSetting

        ''' <summary>Bmlinks方式印刷可否 定数.可</summary>
        Public Const BMLINKS_ENABLE As String = "Enable"
        ''' <summary>Bmlinks方式印刷可否 定数.印刷を不可</summary>
        Public Const BMLINKS_PRINTDISABLE As String = "PrintDisable"
        ''' <summary>Bmlinks方式印刷可否 定数.否</summary>
        Public Const BMLINKS_DISABLE As String = "Disable"

        ''' <summary>SSL設定 定数.OFF</summary>
        Public Const PRINTSSL_OFF As String = "Off"
        ''' <summary>SSL設定 定数.SSL通信のみ(ON)</summary>
        Public Const PRINTSSL_SSLONLY As String = "SslOnly"
        ''' <summary>SSL設定 定数.SSL通信と非SSL通信の両方</summary>
        Public Const PRINTSSL_SSLBOTH As String = "SslBoth"

        ''' <summary>Advertise CacheMaxAge 定数.30Min</summary>
        Public Const ADVERTISECACHEMAXAGE_30MIN As String = "30Min"
        ''' <summary>Advertise CacheMaxAge 定数.1hr</summary>
        Public Const ADVERTISECACHEMAXAGE_1HR As String = "1Hr"
        ''' <summary>Advertise CacheMaxAge 定数.3hr</summary>
        Public Const ADVERTISECACHEMAXAGE_3HR As String = "3Hr"
        ''' <summary>Advertise CacheMaxAge 定数.6hr</summary>
        Public Const ADVERTISECACHEMAXAGE_6HR As String = "6Hr"
        ''' <summary>Advertise CacheMaxAge 定数.12hr</summary>
        Public Const ADVERTISECACHEMAXAGE_12HR As String = "12Hr"
        ''' <summary>Advertise CacheMaxAge 定数.24hr</summary>
        Public Const ADVERTISECACHEMAXAGE_24HR As String = "24Hr"

        ''' <summary>Enable Notification 定数.可</summary>
        Public Const NOTIFICATION_ENABLE As String = "Enable"
        ''' <summary>Enable Notification 定数.否</summary>
        Public Const NOTIFICATION_DISABLE As String = "Disable"

        ''' <summary>
        ''' The enable, SSL, cache-age, service-name, location and notification fields start empty,
        ''' so a new instance matches none of the constants above until a value is assigned or
        ''' deserialized. No member of this class checks that a value is one of those constants, so
        ''' any text passes through Copy and Equals unchanged.
        ''' </summary>
        Private myEnableBmlinks As String = ""          ''' <summary>Bmlinks方式印刷可否</summary>
        Private myEnablePrintSsl As String = ""         ''' <summary>SSL設定</summary>
        ''' <summary>
        ''' Port numbers start at "1" and both timeouts at "30", all held as text. Equals compares
        ''' the text, not the number, so "30" and "030" count as different settings even though they
        ''' denote the same timeout.
        ''' </summary>
        Private mySoapPortNo As String = "1"            ''' <summary>SOAPポート番号</summary>
        Private myTiffPortNo As String = "1"            ''' <summary>Tiffポート番号</summary>
        Private mySoapSslPortNo As String = "1"         ''' <summary>SOAP(SSL)ポート番号</summary>
        Private myTiffSslPortNo As String = "1"         ''' <summary>Tiff(SSL)ポート番号</summary>
        Private myClientRequestTimeOut As String = "30" ''' <summary>リクエストファイル転送Timeout</summary>
        Private myClientResponseTimeOut As String = "30"''' <summary>レスポンスファイル転送Timeout</summary>
        Private myAdvertiseCacheMaxAge As String = ""   ''' <summary>Advertise CacheMaxAge</summary>
        Private myPrintServiceName As String = ""       ''' <summary>印刷サービス名称</summary>
        Private myFriendlyName As String = ""           ''' <summary>デバイスの設置場所</summary>
        ''' <summary>
        ''' Created with the instance so SetupInfo has an object on a fresh or partly deserialized
        ''' instance; Copy and Equals both call methods on it without checking it first.
        ''' </summary>
        Private mySetupInfo As New Parameter.CSetupInfo ''' <summary>セットアップ情報</summary>
        Private myEnableNotification As String = ""     ''' <summary>イベント通知可否</summary>

#Region " Property "

        ''' <summary>
        ''' Bmlinks方式印刷可否
        ''' </summary>
        ''' <value>Bmlinks方式印刷可否</value>
        ''' <returns>Bmlinks方式印刷可否</returns>
        ''' <remarks></remarks>
        Public Property EnableBmlinks() As String
            Get
                Return myEnableBmlinks
            End Get
            Set(ByVal Value As String)
                myEnableBmlinks = Value
            End Set
        End Property

        ''' <summary>
        ''' SSL設定
        ''' </summary>
        ''' <value>SSL設定</value>
        ''' <returns>SSL設定</returns>
        ''' <remarks></remarks>
        Public Property EnablePrintSsl() As String
            Get
                Return myEnablePrintSsl
            End Get
            Set(ByVal Value As String)
                myEnablePrintSsl = Value
            End Set
        End Property

        ''' <summary>
        ''' SOAPポート番号
        ''' </summary>
        ''' <value>SOAPポート番号</value>
        ''' <returns>SOAPポート番号</returns>
        ''' <remarks></remarks>
        Public Property SoapPortNo() As String
            Get
                Return mySoapPortNo
            End Get
            Set(ByVal Value As String)
                mySoapPortNo = Value
            End Set
        End Property

        ''' <summary>
        ''' Tiffポート番号
        ''' </summary>
        ''' <value>Tiffポート番号</value>
        ''' <returns>Tiffポート番号</returns>
        ''' <remarks></remarks>
        Public Property TiffPortNo() As String
            Get
                Return myTiffPortNo
            End Get
            Set(ByVal Value As String)
                myTiffPortNo = Value
            End Set
        End Property

        ''' <summary>
        ''' SOAP(SSL)ポート番号
        ''' </summary>
        ''' <value>SOAP(SSL)ポート番号</value>
        ''' <returns>SOAP(SSL)ポート番号</returns>
        ''' <remarks></remarks>
        Public Property SoapSslPortNo() As String
            Get
                Return mySoapSslPortNo
            End Get
            Set(ByVal Value As String)
                mySoapSslPortNo = Value
            End Set
        End Property

        ''' <summary>
        ''' Tiff(SSL)ポート番号
        ''' </summary>
        ''' <value>Tiff(SSL)ポート番号</value>
        ''' <returns>Tiff(SSL)ポート番号</returns>
        ''' <remarks></remarks>
        Public Property TiffSslPortNo() As String
            Get
                Return myTiffSslPortNo
            End Get
            Set(ByVal Value As String)
                myTiffSslPortNo = Value
            End Set
        End Property

        ''' <summary>
        ''' リクエストファイル転送Timeout
        ''' </summary>
        ''' <value>リクエストファイル転送Timeout</value>
        ''' <returns>リクエストファイル転送Timeout</returns>
        ''' <remarks></remarks>
        Public Property ClientRequestTimeOut() As String
            Get
                Return myClientRequestTimeOut
            End Get
            Set(ByVal Value As String)
                myClientRequestTimeOut = Value
            End Set
        End Property

        ''' <summary>
        ''' レスポンスファイル転送Timeout
        ''' </summary>
        ''' <value>レスポンスファイル転送Timeout</value>
        ''' <returns>レスポンスファイル転送Timeout</returns>
        ''' <remarks></remarks>
        Public Property ClientResponseTimeOut() As String
            Get
                Return myClientResponseTimeOut
            End Get
            Set(ByVal Value As String)
                myClientResponseTimeOut = Value
            End Set
        End Property

        ''' <summary>
        ''' Advertise CacheMaxAge
        ''' </summary>
        ''' <value>Advertise CacheMaxAge</value>
        ''' <returns>Advertise CacheMaxAge</returns>
        ''' <remarks></remarks>
        Public Property AdvertiseCacheMaxAge() As String
            Get
                Return myAdvertiseCacheMaxAge
            End Get
            Set(ByVal Value As String)
                myAdvertiseCacheMaxAge = Value
            End Set
        End Property

        ''' <summary>
        ''' 印刷サービス名称
        ''' </summary>
        ''' <value>印刷サービス名称</value>
        ''' <returns>印刷サービス名称</returns>
        ''' <remarks></remarks>
        Public Property PrintServiceName() As String
            Get
                Return myPrintServiceName
            End Get
            Set(ByVal Value As String)
                myPrintServiceName = Value
            End Set
        End Property

        ''' <summary>
        ''' デバイスの設置場所
        ''' </summary>
        ''' <value>デバイスの設置場所</value>
        ''' <returns>デバイスの設置場所</returns>
        ''' <remarks></remarks>
        Public Property FriendlyName() As String
            Get
                Return myFriendlyName
            End Get
            Set(ByVal Value As String)
                myFriendlyName = Value
            End Set
        End Property

        ''' <summary>
        ''' セットアップ情報
        ''' </summary>
        ''' <value>セットアップ情報</value>
        ''' <returns>セットアップ情報</returns>
        ''' <remarks></remarks>
        Public Property SetupInfo() As Parameter.CSetupInfo
            Get
                Return mySetupInfo
            End Get
            Set(ByVal Value As Parameter.CSetupInfo)
                mySetupInfo = Value
            End Set
        End Property

        ''' <summary>
        ''' イベント通知可否
        ''' </summary>
        ''' <value>イベント通知可否</value>
        ''' <returns>イベント通知可否</returns>
        ''' <remarks></remarks>
        Public Property EnableNotification() As String
            Get
                Return myEnableNotification
            End Get
            Set(ByVal Value As String)
                myEnableNotification = Value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' データオブジェクトの新しいインスタンスを生成する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' オブジェクトをコピーする
        ''' </summary>
        ''' <returns>コピーしたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBmlinksSetting
            ' Starts from a default instance, so any field left out of the assignments below would
            ' keep its constructor default ("1", "30" or empty) instead of the source value. A new
            ' field must be added here and to Equals together.
            Dim objInfo As New CBmlinksSetting

            With objInfo
                ' Strings are assigned directly; .NET strings are immutable, so sharing the
                ' reference cannot let a change to the clone show up in the source.
                .EnableBmlinks() = Me.EnableBmlinks()
                .EnablePrintSsl() = Me.EnablePrintSsl()
                .SoapPortNo() = Me.SoapPortNo()
                .TiffPortNo() = Me.TiffPortNo()
                .SoapSslPortNo() = Me.SoapSslPortNo()
                .TiffSslPortNo() = Me.TiffSslPortNo()
                .ClientRequestTimeOut() = Me.ClientRequestTimeOut()
                .ClientResponseTimeOut() = Me.ClientResponseTimeOut()
                .AdvertiseCacheMaxAge() = Me.AdvertiseCacheMaxAge()
                .PrintServiceName() = Me.PrintServiceName()
                .FriendlyName() = Me.FriendlyName()
                ' The only nested object here goes through CSetupInfo.Copy instead of a plain
                ' assignment, so the clone receives that method's result rather than this object's
                ' own reference.
                .SetupInfo() = Me.SetupInfo().Copy()
                .EnableNotification() = Me.EnableNotification()
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' オブジェクト比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>True=同一,False=差異あり</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CBmlinksSetting) As Boolean

            ' objInfo is dereferenced at once, so it must not be Nothing. Each string check calls
            ' String.Equals on this object's value, which is ordinal and case-sensitive: "Enable"
            ' and "enable" differ, and a string field holding Nothing on this side raises
            ' NullReferenceException instead of returning False.
            With objInfo
                If Not Me.EnableBmlinks().Equals(.EnableBmlinks()) Then
                    Return False
                End If
                If Not Me.EnablePrintSsl().Equals(.EnablePrintSsl()) Then
                    Return False
                End If
                If Not Me.SoapPortNo().Equals(.SoapPortNo()) Then
                    Return False
                End If
                If Not Me.TiffPortNo().Equals(.TiffPortNo()) Then
                    Return False
                End If
                If Not Me.SoapSslPortNo().Equals(.SoapSslPortNo()) Then
                    Return False
                End If
                If Not Me.TiffSslPortNo().Equals(.TiffSslPortNo()) Then
                    Return False
                End If
                If Not Me.ClientRequestTimeOut().Equals(.ClientRequestTimeOut()) Then
                    Return False
                End If
                If Not Me.ClientResponseTimeOut().Equals(.ClientResponseTimeOut()) Then
                    Return False
                End If
                If Not Me.AdvertiseCacheMaxAge().Equals(.AdvertiseCacheMaxAge()) Then
                    Return False
                End If
                If Not Me.PrintServiceName().Equals(.PrintServiceName()) Then
                    Return False
                End If
                If Not Me.FriendlyName().Equals(.FriendlyName()) Then
                    Return False
                End If
                ' Equality of the setup information is whatever CSetupInfo.Equals decides; this
                ' class adds no rule of its own for it.
                If Not Me.SetupInfo().Equals(.SetupInfo()) Then
                    Return False
                End If
                If Not Me.EnableNotification().Equals(.EnableNotification()) Then
                    Return False
                End If
            End With

            ' Reached only when all thirteen comparisons succeed. The checks run in declaration
            ' order and the first mismatch returns False, so reordering them changes which
            ' comparison runs last, not the result.
            Return True
        End Function
    End Class

    ''' <summary>
    ''' クラス定義（C Bonjour/Network）
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType("Bonjour")> _
    Public Class CBonjour

        ''' <summary>
        ''' Defaults to "False" rather than empty because IsEnable parses this text with CBool, and
        ''' CBool of an empty string raises InvalidCastException. The default keeps IsEnable
        ''' readable on a new instance.
        ''' </summary>
        Private myEnable As String = "False"      ''' <summary>使用可否</summary>
        Private myBonjourName As String = ""      ''' <summary>Bonjour Name</summary>

#Region " Property "

        ''' <summary>
        ''' 使用可否
        ''' </summary>
        ''' <value>使用可否</value>
        ''' <returns>使用可否</returns>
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
        ''' Bonjour Name
        ''' </summary>
        ''' <value>Bonjour Name</value>
        ''' <returns>Bonjour Name</returns>
        ''' <remarks></remarks>
        Public Property BonjourName() As String
            Get
                Return myBonjourName
            End Get
            Set(ByVal Value As String)
                myBonjourName = Value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' データオブジェクトの新しいインスタンスを生成する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' オブジェクトをコピーする
        ''' </summary>
        ''' <returns>コピーしたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBonjour
            ' Both fields are strings, so this copy needs no nested Copy call; the result is
            ' independent of the source.
            Dim objInfo As New CBonjour

            With objInfo
                .Enable() = Me.Enable()
                .BonjourName() = Me.BonjourName()
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' オブジェクト比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>True=同一,False=差異あり</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CBonjour) As Boolean

            ' objInfo must not be Nothing. Comparison is ordinal, so an Enable of "true" and one
            ' of "True" make this return False even though IsEnable reads True for both.
            With objInfo
                If Not Me.Enable().Equals(.Enable()) Then
                    Return False
                End If
                If Not Me.BonjourName().Equals(.BonjourName()) Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' 使用可否
        ''' </summary>
        ''' <value>使用可否</value>
        ''' <returns>使用可否</returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True" or "False" in any letter case and numeric text such as "0"
                ' or "1". Any other text, for example "On" or an empty string, raises
                ' InvalidCastException, so Enable must hold one of those forms before this is
                ' read.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                ' CStr of a Boolean yields "True" or "False", the same text as the field default,
                ' so a value written here always reads back through the getter.
                myEnable = CStr(Value)
            End Set
        End Property

    End Class

    ''' <summary>
    ''' クラス定義（C CertificateVerification/Network）
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType("CertificateVerification")> _
    Public Class CCertificateVerification

        ''' <summary>CertificateVerification Enable 定数.ON</summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>Common 定数.OFF</summary>
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Starts empty rather than "Off". IsEnable treats empty or Nothing as Off and, unlike the
        ''' CIeee8021x version, writes "Off" back into this field when it is read.
        ''' </summary>
        Private myEnable As String = ""                ''' <summary>使用可否</summary>
        Private myTimeOut As String = ""               ''' <summary>タイムアウト</summary>
        Private myServiceAddress As String = ""        ''' <summary>ネットワーク型サービス</summary>
        ''' <summary>
        ''' Created with the instance so Proxy has an object for Copy and Equals to call into on a
        ''' fresh instance.
        ''' </summary>
        Private myProxy As New Parameter.CProxy()      ''' <summary>Proxy設定</summary>


#Region " Property "

        ''' <summary>
        ''' 使用可否
        ''' </summary>
        ''' <value>使用可否</value>
        ''' <returns>使用可否</returns>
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
        ''' タイムアウト
        ''' </summary>
        ''' <value>タイムアウト</value>
        ''' <returns>タイムアウト</returns>
        ''' <remarks></remarks>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property

        ''' <summary>
        ''' ネットワーク型サービス
        ''' </summary>
        ''' <value>ネットワーク型サービス</value>
        ''' <returns>ネットワーク型サービス</returns>
        ''' <remarks></remarks>
        Public Property ServiceAddress() As String
            Get
                Return myServiceAddress
            End Get
            Set(ByVal Value As String)
                myServiceAddress = Value
            End Set
        End Property

        ''' <summary>
        ''' Proxy設定
        ''' </summary>
        ''' <value>Proxy設定</value>
        ''' <returns>Proxy設定</returns>
        ''' <remarks></remarks>
        Public Property Proxy() As Parameter.CProxy
            Get
                Return myProxy
            End Get
            Set(ByVal Value As Parameter.CProxy)
                myProxy = Value
            End Set
        End Property

#End Region
        ''' <summary>
        ''' データオブジェクトの新しいインスタンスを生成する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' オブジェクトをコピーする
        ''' </summary>
        ''' <returns>コピーしたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CCertificateVerification
            ' Enable, TimeOut and ServiceAddress are immutable strings and are assigned directly;
            ' only Proxy is passed through its own Copy.
            Dim objInfo As New CCertificateVerification

            With objInfo
                .Enable() = Me.Enable()
                .TimeOut() = Me.TimeOut()
                .ServiceAddress() = Me.ServiceAddress()
                ' Uses CProxy.Copy rather than assigning the reference, so the clone holds that
                ' method's result instead of this object's proxy instance.
                .Proxy() = Me.Proxy().Copy()
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' オブジェクト比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>True=同一,False=差異あり</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CCertificateVerification) As Boolean

            ' objInfo must not be Nothing, and this object's string fields must not be Nothing,
            ' since each check calls String.Equals on them. The comparison is ordinal, so "on" and
            ' "On" differ here.
            With objInfo
                If Not Me.Enable().Equals(.Enable()) Then
                    Return False
                End If
                If Not Me.TimeOut().Equals(.TimeOut()) Then
                    Return False
                End If
                If Not Me.ServiceAddress().Equals(.ServiceAddress()) Then
                    Return False
                End If
                ' Equality of the proxy settings is decided by CProxy.Equals.
                If Not Me.Proxy().Equals(.Proxy()) Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' 使用可否
        ''' </summary>
        ''' <value>使用可否</value>
        ''' <returns>使用可否</returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Reading IsEnable can change the object: an empty or Nothing Enable is replaced
                ' with "Off". For example, a new instance serializes an empty Enable, but after
                ' one read of IsEnable it serializes "Off", and Equals against an unread copy
                ' whose Enable is still empty then returns False.
                If (myEnable Is Nothing) OrElse (myEnable.Length = 0) Then
                    myEnable = COMMON_OFF
                End If
                ' Only the exact text "On" counts as enabled. "on", "True" or any other text reads
                ' as False without error, unlike the classes that parse their flag with CBool.
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' The setter always stores one of the two constants, so after any assignment the
                ' getter's empty-value branch no longer applies.
                If Value Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property


    End Class

    ''' <summary>
    ''' クラス定義（C FtpClient/Network）
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType("FtpClient")> _
    Public Class CFtpClient

        ''' <summary>
        ''' Uses the same "True"/"False" convention as CBonjour; the default keeps the CBool parse
        ''' in IsEnable valid on a new instance.
        ''' </summary>
        Private myEnable As String = "False"                 ''' <summary>使用可否</summary>
        ''' <summary>
        ''' The FTP client uses its own proxy type, CFtpClientProxy, distinct from the CProxy used
        ''' by certificate verification. It is created with the instance so Copy and Equals have an
        ''' object to call into.
        ''' </summary>
        Private myProxy As New Parameter.CFtpClientProxy()   ''' <summary>Proxy設定</summary>
        ''' <summary>
        ''' Timeout, passive mode and port number start empty and are stored as given. Nothing here
        ''' checks their format, so Equals treats them purely as text.
        ''' </summary>
        Private myTimeOut As String = ""                     ''' <summary>タイムアウト</summary>
        Private myPassiveMode As String = ""                 ''' <summary>Passiveモード</summary>
        Private myPortNo As String = ""                      ''' <summary>ポート番号</summary>

#Region " Property "

        ''' <summary>
        ''' 使用可否
        ''' </summary>
        ''' <value>使用可否</value>
        ''' <returns>使用可否</returns>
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
        ''' Proxy設定
        ''' </summary>
        ''' <value>Proxy設定</value>
        ''' <returns>Proxy設定</returns>
        ''' <remarks></remarks>
        Public Property Proxy() As Parameter.CFtpClientProxy
            Get
                Return myProxy
            End Get
            Set(ByVal Value As Parameter.CFtpClientProxy)
                myProxy = Value
            End Set
        End Property

        ''' <summary>
        ''' タイムアウト
        ''' </summary>
        ''' <value>タイムアウト</value>
        ''' <returns>タイムアウト</returns>
        ''' <remarks></remarks>
        Public Property TimeOut() As String
            Get
                Return myTimeOut
            End Get
            Set(ByVal Value As String)
                myTimeOut = Value
            End Set
        End Property

        ''' <summary>
        ''' Passiveモード
        ''' </summary>
        ''' <value>Passiveモード</value>
        ''' <returns>Passiveモード</returns>
        ''' <remarks></remarks>
        Public Property PassiveMode() As String
            Get
                Return myPassiveMode
            End Get
            Set(ByVal Value As String)
                myPassiveMode = Value
            End Set
        End Property

        ''' <summary>
        ''' ポート番号
        ''' </summary>
        ''' <value>ポート番号</value>
        ''' <returns>ポート番号</returns>
        ''' <remarks></remarks>
        Public Property PortNo() As String
            Get
                Return myPortNo
            End Get
            Set(ByVal Value As String)
                myPortNo = Value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' データオブジェクトの新しいインスタンスを生成する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' オブジェクトをコピーする
        ''' </summary>
        ''' <returns>コピーしたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFtpClient
            ' The four string fields are assigned directly; Proxy is passed through
            ' CFtpClientProxy.Copy so the clone gets that method's result rather than this
            ' object's reference.
            Dim objInfo As New CFtpClient

            With objInfo
                .Enable() = Me.Enable()
                .Proxy() = Me.Proxy().Copy()
                .TimeOut() = Me.TimeOut()
                .PassiveMode() = Me.PassiveMode()
                .PortNo() = Me.PortNo()
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' オブジェクト比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>True=同一,False=差異あり</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CFtpClient) As Boolean

            ' objInfo must not be Nothing. Enable is compared first, then the proxy through
            ' CFtpClientProxy.Equals, then the remaining strings ordinally. Any single difference
            ' returns False.
            With objInfo
                If Not Me.Enable().Equals(.Enable()) Then
                    Return False
                End If
                If Not Me.Proxy().Equals(.Proxy()) Then
                    Return False
                End If
                If Not Me.TimeOut().Equals(.TimeOut()) Then
                    Return False
                End If
                If Not Me.PassiveMode().Equals(.PassiveMode()) Then
                    Return False
                End If
                If Not Me.PortNo().Equals(.PortNo()) Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' 使用可否
        ''' </summary>
        ''' <value>使用可否</value>
        ''' <returns>使用可否</returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Parsed with CBool, so Enable must hold "True", "False" or numeric text. A value
                ' such as "On" raises InvalidCastException here.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property
    End Class

    ''' <summary>
    ''' クラス定義（C Ftpd/Network）
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType("Ftpd")> _
    Public Class CFtpd

        ''' <summary>Common 定数.OFF</summary>
        Public Const Common_Off As String = "Off"
        ''' <summary>Common 定数.ON</summary>
        Public Const Common_On As String = "On"
        ''' <summary>Command Prohibition 定数.Pasv,Epsv拒否</summary>
        Public Const Prohibition_Pasv_Epsv As String = "Pasv_Epsv"
        ''' <summary>Command Prohibition 定数.Port,Eprt拒否</summary>
        Public Const Prohibition_Port_Eprt As String = "Port_Eprt"

        ''' <summary>
        ''' Enable follows the "True"/"False" convention read by CBool, while the next two fields
        ''' use the "On"/"Off" constants above. Assigning "On" to Enable makes IsEnable throw, so
        ''' the two conventions must not be mixed.
        ''' </summary>
        Private myEnable As String = "False"                     ''' <summary>使用可否</summary>
        ''' <summary>
        ''' Defaults to "Off" through the constant, so the empty-value branch in
        ''' IsPortCommandSecurity only runs after an empty string or Nothing has been assigned.
        ''' </summary>
        Private myPortCommandSecurity As String = Common_Off     ''' <summary>PORTコマンドセキュリティ</summary>
        ''' <summary>
        ''' Defaults to "Off" and may also hold one of the Prohibition constants, which name the
        ''' command pair that is refused. No Boolean view exists for it, so callers read and write
        ''' the raw string.
        ''' </summary>
        Private myCommandProhibition As String = Common_Off      ''' <summary>コマンド拒否</summary>

#Region " Property "

        ''' <summary>
        ''' 使用可否
        ''' </summary>
        ''' <value>使用可否</value>
        ''' <returns>使用可否</returns>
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
        ''' PORTコマンドセキュリティ
        ''' </summary>
        ''' <value>PORTコマンドセキュリティ</value>
        ''' <returns>PORTコマンドセキュリティ</returns>
        ''' <remarks></remarks>
        Public Property PortCommandSecurity() As String
            Get
                Return myPortCommandSecurity
            End Get
            Set(ByVal Value As String)
                myPortCommandSecurity = Value
            End Set
        End Property

        ''' <summary>
        ''' コマンド拒否
        ''' </summary>
        ''' <value>コマンド拒否</value>
        ''' <returns>コマンド拒否</returns>
        ''' <remarks></remarks>
        Public Property CommandProhibition() As String
            Get
                Return myCommandProhibition
            End Get
            Set(ByVal Value As String)
                myCommandProhibition = Value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' データオブジェクトの新しいインスタンスを生成する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' オブジェクトをコピーする
        ''' </summary>
        ''' <returns>コピーしたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CFtpd
            ' All three fields are strings, so a direct assignment of each gives an independent
            ' clone.
            Dim objInfo As New CFtpd

            With objInfo
                .Enable() = Me.Enable()
                .PortCommandSecurity() = Me.PortCommandSecurity()
                .CommandProhibition() = Me.CommandProhibition()
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' オブジェクト比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>True=同一,False=差異あり</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CFtpd) As Boolean

            ' objInfo must not be Nothing. Comparison is ordinal, so "Pasv_Epsv" and "pasv_epsv"
            ' count as different prohibitions.
            With objInfo
                If Not Me.Enable().Equals(.Enable()) Then
                    Return False
                End If
                If Not Me.PortCommandSecurity().Equals(.PortCommandSecurity()) Then
                    Return False
                End If
                If Not Me.CommandProhibition().Equals(.CommandProhibition()) Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' 使用可否
        ''' </summary>
        ''' <value>使用可否</value>
        ''' <returns>使用可否</returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' Same CBool rules as the other "True"/"False" flags: anything other than Boolean
                ' or numeric text raises InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' PORTコマンドセキュリティ
        ''' </summary>
        ''' <value>PORTコマンドセキュリティ</value>
        ''' <returns>PORTコマンドセキュリティ</returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsPortCommandSecurity() As Boolean
            Get
                ' String.IsNullOrEmpty performs the same empty-or-Nothing test as
                ' CCertificateVerification, and like it stores "Off" back. A read after an empty
                ' value was assigned therefore changes what Equals and the serializer see.
                If String.IsNullOrEmpty(myPortCommandSecurity) Then
                    myPortCommandSecurity = Common_Off
                End If

                ' Only the exact text "On" reads as True. "Off", any Prohibition value, or other
                ' text all read as False.
                If myPortCommandSecurity.Equals(Common_On) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal value As Boolean)
                ' Writes one of the two constants, so after this setter runs the field never holds
                ' empty or Nothing.
                If value = True Then
                    myPortCommandSecurity = Common_On
                Else
                    myPortCommandSecurity = Common_Off
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' クラス定義（C Http/Network）
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType("Http")> _
    Public Class CHttp

        ''' <summary>
        ''' The "False" default matches the other classes, but CHttp has no Boolean view of Enable,
        ''' so the text is only compared and copied, never parsed.
        ''' </summary>
        Private myEnable As String = "False"                             ''' <summary>使用可否</summary>
        ''' <summary>
        ''' Both nested settings are created with the instance, so Copy and Equals can call into
        ''' them on a fresh object.
        ''' </summary>
        Private myPortList As New Parameter.CPortList()                  ''' <summary>ポート情報</summary>
        Private myWebDavServerSetting As New Parameter.CWebDavServerSetting()   ''' <summary>WebDAV情報</summary>


#Region " Property "

        ''' <summary>
        ''' 使用可否
        ''' </summary>
        ''' <value>使用可否</value>
        ''' <returns>使用可否</returns>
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
        ''' ポート情報
        ''' </summary>
        ''' <value>ポート情報</value>
        ''' <returns>ポート情報</returns>
        ''' <remarks></remarks>
        Public Property PortList() As Parameter.CPortList
            Get
                Return myPortList
            End Get
            Set(ByVal Value As Parameter.CPortList)
                myPortList = Value
            End Set
        End Property

        ''' <summary>
        ''' WebDAV情報
        ''' </summary>
        ''' <value>WebDAV情報</value>
        ''' <returns>WebDAV情報</returns>
        ''' <remarks></remarks>
        Public Property WebDavServerSetting() As Parameter.CWebDavServerSetting
            Get
                Return myWebDavServerSetting
            End Get
            Set(ByVal value As Parameter.CWebDavServerSetting)
                myWebDavServerSetting = value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' データオブジェクトの新しいインスタンスを生成する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' オブジェクトをコピーする
        ''' </summary>
        ''' <returns>コピーしたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CHttp
            ' Enable is assigned directly; the port list and WebDAV settings go through their own
            ' Copy methods so the clone gets those results rather than this object's references.
            Dim objInfo As New CHttp

            With objInfo
                .Enable() = Me.Enable()
                .PortList() = Me.PortList().Copy()
                .WebDavServerSetting() = Me.WebDavServerSetting().Copy()
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' オブジェクト比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>True=同一,False=差異あり</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CHttp) As Boolean

            ' objInfo must not be Nothing. The port list and WebDAV settings are compared through
            ' their own Equals, so their equality rules, such as whether list order matters, are
            ' whatever those types define.
            With objInfo
                If Not Me.Enable().Equals(.Enable()) Then
                    Return False
                End If
                If Not Me.PortList().Equals(.PortList()) Then
                    Return False
                End If
                If Not Me.WebDavServerSetting().Equals(.WebDavServerSetting()) Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

    ''' <summary>
    ''' クラス定義（C Ieee8021x/Network）
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType("Ieee8021x")> _
    Public Class CIeee8021x

        ''' <summary>Ieee8021x Enable 定数.ON</summary>
        Public Const COMMON_ON As String = "On"
        ''' <summary>Common 定数.OFF</summary>
        Public Const COMMON_OFF As String = "Off"

        ''' <summary>
        ''' Empty until set, and the IsEnable getter does not normalize it. An instance with an
        ''' empty Enable and one holding "Off" both read IsEnable as False, yet Equals returns False
        ''' for the pair.
        ''' </summary>
        Private myEnable As String = ""                         ''' <summary>使用可否</summary>
        ''' <summary>
        ''' Created with the instance so Supplicant has an object for Copy and Equals to call into.
        ''' </summary>
        Private mySupplicant As New Parameter.CSupplicant()     ''' <summary>サプリカント設定</summary>
        ''' <summary>
        ''' Kept as plain text with no Boolean view and no check against the On/Off constants.
        ''' </summary>
        Private myLanStop As String = ""                        '''<summary>LANアクセス制限</summary>

#Region " Property "

        ''' <summary>
        ''' 使用可否
        ''' </summary>
        ''' <value>使用可否</value>
        ''' <returns>使用可否</returns>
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
        ''' サプリカント設定
        ''' </summary>
        ''' <value>サプリカント設定</value>
        ''' <returns>サプリカント設定</returns>
        ''' <remarks></remarks>
        Public Property Supplicant() As Parameter.CSupplicant
            Get
                Return mySupplicant
            End Get
            Set(ByVal Value As Parameter.CSupplicant)
                mySupplicant = Value
            End Set
        End Property

        ''' <summary>
        ''' LANアクセス制限
        ''' </summary>
        ''' <value>LANアクセス制限</value>
        ''' <returns>LANアクセス制限</returns>
        ''' <remarks></remarks>
        Public Property LanStop() As String
            Get
                Return myLanStop
            End Get
            Set(ByVal Value As String)
                myLanStop = Value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' データオブジェクトの新しいインスタンスを生成する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' オブジェクトをコピーする
        ''' </summary>
        ''' <returns>コピーしたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CIeee8021x
            ' Enable and LanStop are assigned directly; Supplicant is passed through
            ' CSupplicant.Copy.
            Dim objInfo As New CIeee8021x

            With objInfo
                .Enable() = Me.Enable()
                .Supplicant() = Me.Supplicant().Copy()
                .LanStop() = Me.LanStop()
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' オブジェクト比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>True=同一,False=差異あり</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CIeee8021x) As Boolean

            ' objInfo must not be Nothing, and neither may this object's Enable or LanStop, since
            ' String.Equals is called on them. The supplicant comparison is decided by
            ' CSupplicant.Equals.
            With objInfo
                If Not Me.Enable().Equals(.Enable()) Then
                    Return False
                End If
                If Not Me.Supplicant().Equals(.Supplicant()) Then
                    Return False
                End If
                If Not Me.LanStop().Equals(.LanStop()) Then
                    Return False
                End If
            End With

            Return True
        End Function

        ''' <summary>
        ''' 使用可否
        ''' </summary>
        ''' <value>使用可否</value>
        ''' <returns>使用可否</returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' An empty Enable reads as Off and is left as it is.
                If (myEnable Is Nothing) OrElse (myEnable.Length = 0) Then
                    Return False
                End If
                ' Only the exact text "On" is True; "Off", "on" or any other text reads as False
                ' without raising an error.
                If myEnable.Equals(COMMON_ON) Then
                    Return True
                Else
                    Return False
                End If
            End Get
            Set(ByVal Value As Boolean)
                ' Always writes one of the two constants, so a value set here never leaves Enable
                ' empty.
                If Value Then
                    myEnable = COMMON_ON
                Else
                    myEnable = COMMON_OFF
                End If
            End Set
        End Property

    End Class

    ''' <summary>
    ''' クラス定義（C IPFiltering/Network）
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType("Filtering")> _
    Public Class CIPFiltering

        ''' <summary>
        ''' Serialized under the type name "Filtering", not the class name. The class holds only the
        ''' admission and rejection objects, both created with the instance, so Copy and Equals
        ''' reduce to those objects' own Copy and Equals.
        ''' </summary>
        Private myAdmission As New Parameter.CAdmission()       ''' <summary>IPv4アドレス制限</summary>
        Private myRejection As New Parameter.CRejection()       ''' <summary>IPv4アドレス拒否</summary>

#Region " Property "

        ''' <summary>
        ''' IPv4アドレス制限
        ''' </summary>
        ''' <value>IPv4アドレス制限</value>
        ''' <returns>IPv4アドレス制限</returns>
        ''' <remarks></remarks>
        Public Property Admission() As Parameter.CAdmission
            Get
                Return myAdmission
            End Get
            Set(ByVal Value As Parameter.CAdmission)
                myAdmission = Value
            End Set
        End Property

        ''' <summary>
        ''' IPv4アドレス拒否
        ''' </summary>
        ''' <value>IPv4アドレス拒否</value>
        ''' <returns>IPv4アドレス拒否</returns>
        ''' <remarks></remarks>
        Public Property Rejection() As Parameter.CRejection
            Get
                Return myRejection
            End Get
            Set(ByVal Value As Parameter.CRejection)
                myRejection = Value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' データオブジェクトの新しいインスタンスを生成する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' オブジェクトをコピーする
        ''' </summary>
        ''' <returns>コピーしたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CIPFiltering
            ' Each list is passed through its own Copy, so the clone holds the results of
            ' CAdmission.Copy and CRejection.Copy rather than this object's references.
            Dim objInfo As New CIPFiltering

            With objInfo
                .Admission() = Me.Admission().Copy()
                .Rejection() = Me.Rejection().Copy()
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' オブジェクト比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>True=同一,False=差異あり</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CIPFiltering) As Boolean

            ' objInfo must not be Nothing. Admission is compared before rejection, and either
            ' difference returns False.
            With objInfo
                If Not Me.Admission().Equals(.Admission()) Then
                    Return False
                End If
                If Not Me.Rejection().Equals(.Rejection()) Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class

    ''' <summary>
    ''' クラス定義（C Ipp/Network）
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType("Ipp")> _
    Public Class CIpp

        ''' <summary>
        ''' Published limits of 6 entries each for the printer URI list and the operation list. CIpp
        ''' itself stores those lists without counting their entries.
        ''' </summary>
        Public Const PrinterUriList_MAX As Integer = 6      ''' <summary>定数：プリンターURIリスト最大数</summary>
        Public Const OperationList_MAX As Integer = 6       ''' <summary>定数：オペレーション設定最大数</summary>

        ''' <summary>
        ''' Both Boolean-backed fields, Enable and AcceptingJob, default to "False" so their
        ''' CBool-based properties can be read on a new instance without an InvalidCastException.
        ''' </summary>
        Private myEnable As String = "False"                ''' <summary>使用可否</summary>
        Private myPrinterName As String = ""                ''' <summary>ﾌﾟﾘﾝﾀｰ名称</summary>
        Private myLocation As String = ""                   ''' <summary>設置場所</summary>
        Private myInfo As String = ""                       ''' <summary>説明</summary>
        Private myAcceptingJob As String = "False"          ''' <summary>ジョブ処理</summary>
        ''' <summary>
        ''' The three nested settings are created with the instance so Copy and Equals can call into
        ''' them before anything is assigned or deserialized.
        ''' </summary>
        Private myIppAuthentication As New Parameter.CIppAuthentication ''' <summary>認証</summary>
        Private myPrinterUriList As New Parameter.CPrinterUriList   ''' <summary>プリンタURIリスト</summary>
        Private myOperationList As New Parameter.COperationList     ''' <summary>オペレーション設定</summary>

#Region " Property "

        ''' <summary>
        ''' 使用可否
        ''' </summary>
        ''' <value>使用可否</value>
        ''' <returns>使用可否</returns>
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
        ''' ﾌﾟﾘﾝﾀｰ名称
        ''' </summary>
        ''' <value>ﾌﾟﾘﾝﾀｰ名称</value>
        ''' <returns>ﾌﾟﾘﾝﾀｰ名称</returns>
        ''' <remarks></remarks>
        Public Property PrinterName() As String
            Get
                Return myPrinterName
            End Get
            Set(ByVal Value As String)
                myPrinterName = Value
            End Set
        End Property

        ''' <summary>
        ''' 設置場所
        ''' </summary>
        ''' <value>設置場所</value>
        ''' <returns>設置場所</returns>
        ''' <remarks></remarks>
        Public Property Location() As String
            Get
                Return myLocation
            End Get
            Set(ByVal Value As String)
                myLocation = Value
            End Set
        End Property

        ''' <summary>
        ''' 説明
        ''' </summary>
        ''' <value>説明</value>
        ''' <returns>説明</returns>
        ''' <remarks></remarks>
        Public Property Info() As String
            Get
                Return myInfo
            End Get
            Set(ByVal Value As String)
                myInfo = Value
            End Set
        End Property


        ''' <summary>
        ''' ジョブ処理
        ''' </summary>
        ''' <value>ジョブ処理</value>
        ''' <returns>ジョブ処理</returns>
        ''' <remarks></remarks>
        Public Property AcceptingJob() As String
            Get
                Return myAcceptingJob
            End Get
            Set(ByVal Value As String)
                myAcceptingJob = Value
            End Set
        End Property

        ''' <summary>
        ''' 認証
        ''' </summary>
        ''' <value>認証</value>
        ''' <returns>認証</returns>
        ''' <remarks></remarks>
        Public Property IppAuthentication() As Parameter.CIppAuthentication
            Get
                Return myIppAuthentication
            End Get
            Set(ByVal Value As Parameter.CIppAuthentication)
                myIppAuthentication = Value
            End Set
        End Property

        ''' <summary>
        ''' プリンタURIリスト
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property PrinterUriList() As Parameter.CPrinterUriList
            Get
                Return myPrinterUriList
            End Get
            Set(ByVal value As Parameter.CPrinterUriList)
                myPrinterUriList = value
            End Set
        End Property

        ''' <summary>
        ''' オペレーション設定
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OperationList() As Parameter.COperationList
            Get
                Return myOperationList
            End Get
            Set(ByVal value As Parameter.COperationList)
                myOperationList = value
            End Set
        End Property


#End Region

        ''' <summary>
        ''' データオブジェクトの新しいインスタンスを生成する
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' オブジェクトをコピーする
        ''' </summary>
        ''' <returns>コピーしたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CIpp

            ' The five strings are assigned directly. Authentication, URI list and operation list
            ' each go through their own Copy, so the clone holds those methods' results rather
            ' than this object's references.
            Dim objInfo As New CIpp
            With objInfo
                .Enable() = Me.Enable
                .PrinterName() = Me.PrinterName()
                .Location() = Me.Location
                .Info() = Me.Info()
                .AcceptingJob() = Me.AcceptingJob()
                .IppAuthentication() = Me.IppAuthentication().Copy()
                .PrinterUriList() = Me.PrinterUriList().Copy()
                .OperationList() = Me.OperationList().Copy()
            End With

            Return objInfo
        End Function

        ''' <summary>
        ''' オブジェクト比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象のオブジェクト</param>
        ''' <returns>True=同一,False=差異あり</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CIpp) As Boolean
            ' objInfo must not be Nothing. Eight checks run in order, the first mismatch returns
            ' False, and the strings compare ordinally while the three nested objects use their
            ' own Equals.
            With objInfo
                If Not Me.Enable().Equals(.Enable()) Then Return False
                If Not Me.PrinterName().Equals(.PrinterName()) Then Return False
                If Not Me.Location().Equals(.Location()) Then Return False
                If Not Me.Info().Equals(.Info()) Then Return False
                If Not Me.AcceptingJob().Equals(.AcceptingJob()) Then Return False
                If Not Me.IppAuthentication().Equals(.IppAuthentication()) Then Return False
                If Not Me.PrinterUriList().Equals(.PrinterUriList()) Then Return False
                If Not Me.OperationList().Equals(.OperationList()) Then Return False
            End With
            Return True
        End Function

        ''' <summary>
        ''' 使用可否
        ''' </summary>
        ''' <value>使用可否</value>
        ''' <returns>使用可否</returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsEnable() As Boolean
            Get
                ' CBool accepts "True", "False" in any case, or numeric text; "1" reads as True
                ' and "0" as False, and any other text raises InvalidCastException.
                Return CBool(myEnable)
            End Get
            Set(ByVal Value As Boolean)
                myEnable = CStr(Value)
            End Set
        End Property

        ''' <summary>
        ''' ジョブ処理
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IsAcceptingJob() As Boolean
            Get
                ' Uses the same CBool rules as IsEnable, so AcceptingJob must hold Boolean or
                ' numeric text. A value such as "Yes" raises InvalidCastException.
                Return CBool(myAcceptingJob)
            End Get
            Set(ByVal Value As Boolean)
                ' Stores "True" or "False", which the getter parses back to the same Boolean.
                myAcceptingJob = CStr(Value)
            End Set
        End Property
    End Class

End Namespace
