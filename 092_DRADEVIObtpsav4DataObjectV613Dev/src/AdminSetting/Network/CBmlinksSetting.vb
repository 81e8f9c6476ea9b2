' Holds the BMLinks network settings of a device as plain strings plus one nested CSetupInfo,
' serialized by XmlSerializer under the type name BmlinksSetting. The constants name string values
' for the enable, print-SSL, cache-age and notification fields, but the setters store any string
' without checking it against them. Copy and Equals walk the same thirteen properties in the same
' order. A property added to the class must be added to both, or clones and comparisons will
' silently ignore it.
Option Explicit On
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' BMLinks設定値クラス
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="BmlinksSetting")> _
    Public Class CBmlinksSetting
#Region "定数定義"
        ' BMLinks設定
        ''' <summary>
        ''' BMLinks設定値: Enable
        ''' </summary>
        Public Const BMLINKS_ENABLE As String = "Enable"

        ''' <summary>
        ''' BMLinks設定値: PrintDisable
        ''' </summary>
        Public Const BMLINKS_PRINTDISABLE As String = "PrintDisable"

        ''' <summary>
        ''' BMLinks設定値: Disable
        ''' </summary>
        Public Const BMLINKS_DISABLE As String = "Disable"

        ' Print SSL設定
        ''' <summary>
        ''' Print SSL設定値: Off
        ''' </summary>
        Public Const PRINTSSL_OFF As String = "Off"

        ''' <summary>
        ''' Print SSL設定値: SslOnly
        ''' </summary>
        Public Const PRINTSSL_SSLONLY As String = "SslOnly"

        ''' <summary>
        ''' Print SSL設定値: SslBoth
        ''' </summary>
        Public Const PRINTSSL_SSLBOTH As String = "SslBoth"

        ' キャッシュ有効時間
        ''' <summary>
        ''' キャッシュ有効時間設定値: 30Min
        ''' </summary>
        Public Const ADVERTISECACHEMAXAGE_30MIN As String = "30Min"

        ''' <summary>
        ''' キャッシュ有効時間設定値: 1Hr
        ''' </summary>
        Public Const ADVERTISECACHEMAXAGE_1HR As String = "1Hr"

        ''' <summary>
        ''' キャッシュ有効時間設定値: 3Hr
        ''' </summary>
        Public Const ADVERTISECACHEMAXAGE_3HR As String = "3Hr"

        ''' <summary>
        ''' キャッシュ有効時間設定値: 6Hr
        ''' </summary>
        Public Const ADVERTISECACHEMAXAGE_6HR As String = "6Hr"

        ''' <summary>
        ''' キャッシュ有効時間設定値: 12Hr
        ''' </summary>
        Public Const ADVERTISECACHEMAXAGE_12HR As String = "12Hr"

        ''' <summary>
        ''' キャッシュ有効時間設定値: 24Hr
        ''' </summary>
        Public Const ADVERTISECACHEMAXAGE_24HR As String = "24Hr"


        ''' <summary>
        ''' 電源プラグインON OFF通知 Enable
        ''' </summary>
        Public Const NOTIFICATION_ENABLE As String = "Enable"

        ''' <summary>
        ''' 電源プラグインON OFF通知 Disable
        ''' </summary>
        Public Const NOTIFICATION_DISABLE As String = "Disable"

#End Region

#Region "プロパティ"
        ''' <summary>
        ''' BMLinks設定
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property EnableBmlinks() As String
            Get
                Return myEnableBmlinks
            End Get
            Set(ByVal value As String)
                myEnableBmlinks = value
            End Set
        End Property
        ''' <summary>
        ''' Starts empty, so a new instance carries no BMLinks mode until a string is assigned,
        ''' whether one of the BMLINKS_* values or any other. Equals treats "" as an ordinary value.
        ''' </summary>
        Private myEnableBmlinks As String = ""

        ''' <summary>
        ''' Print SSL設定
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property EnablePrintSsl() As String
            Get
                Return myEnablePrintSsl
            End Get
            Set(ByVal value As String)
                myEnablePrintSsl = value
            End Set
        End Property
        ''' <summary>
        ''' Also starts empty until one of the PRINTSSL_* values or any other string is assigned.
        ''' </summary>
        Private myEnablePrintSsl As String = ""

        ''' <summary>
        ''' Soap Port番号
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property SoapPortNo() As String
            Get
                Return mySoapPortNo
            End Get
            Set(ByVal value As String)
                mySoapPortNo = value
            End Set
        End Property
        ''' <summary>
        ''' Each of the four port numbers starts as the text "1" rather than empty. No parsing or
        ''' range check is done here, so "0", "abc" or "99999" are stored exactly as given.
        ''' </summary>
        Private mySoapPortNo As String = "1"

        ''' <summary>
        ''' Tiff Port番号
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property TiffPortNo() As String
            Get
                Return myTiffPortNo
            End Get
            Set(ByVal value As String)
                myTiffPortNo = value
            End Set
        End Property
        Private myTiffPortNo As String = "1"

        ''' <summary>
        ''' Soap Ssl Port番号
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property SoapSslPortNo() As String
            Get
                Return mySoapSslPortNo
            End Get
            Set(ByVal value As String)
                mySoapSslPortNo = value
            End Set
        End Property
        Private mySoapSslPortNo As String = "1"

        ''' <summary>
        ''' Tiff Ssl Port番号
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property TiffSslPortNo() As String
            Get
                Return myTiffSslPortNo
            End Get
            Set(ByVal value As String)
                myTiffSslPortNo = value
            End Set
        End Property
        Private myTiffSslPortNo As String = "1"

        ''' <summary>
        ''' クライアントサーバ間でHTTP要求のタイムアウトを設定する
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property ClientRequestTimeOut() As String
            Get
                Return myClientRequestTimeOut
            End Get
            Set(ByVal value As String)
                myClientRequestTimeOut = value
            End Set
        End Property
        ''' <summary>
        ''' Both HTTP timeouts default to "30" and stay text. The unit is not stated in this class,
        ''' and Equals compares "30" and "030" as different.
        ''' </summary>
        Private myClientRequestTimeOut As String = "30"

        ''' <summary>
        ''' クライアントサーバ間でHTTP応答のタイムアウトを設定する
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property ClientResponseTimeOut() As String
            Get
                Return myClientResponseTimeOut
            End Get
            Set(ByVal value As String)
                myClientResponseTimeOut = value
            End Set
        End Property
        Private myClientResponseTimeOut As String = "30"

        ''' <summary>
        ''' キャッシュ有効時間
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property AdvertiseCacheMaxAge() As String
            Get
                Return myAdvertiseCacheMaxAge
            End Get
            Set(ByVal value As String)
                myAdvertiseCacheMaxAge = value
            End Set
        End Property
        ''' <summary>
        ''' Starts empty. The ADVERTISECACHEMAXAGE_* constants give texts such as "30Min" or "24Hr"
        ''' for it.
        ''' </summary>
        Private myAdvertiseCacheMaxAge As String = ""

        ''' <summary>
        ''' プリントサービスモニタに表示する サービス名称
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property PrintServiceName() As String
            Get
                Return myPrintServiceName
            End Get
            Set(ByVal value As String)
                myPrintServiceName = value
            End Set
        End Property
        ''' <summary>
        ''' PrintServiceName and FriendlyName are free text that start empty and are never checked.
        ''' </summary>
        Private myPrintServiceName As String = ""

        ''' <summary>
        ''' フレンドリー名称
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property FriendlyName() As String
            Get
                Return myFriendlyName
            End Get
            Set(ByVal value As String)
                myFriendlyName = value
            End Set
        End Property
        Private myFriendlyName As String = ""

        ''' <summary>
        ''' SetupInfo
        ''' </summary>
        ''' <value>CSetupInfo</value>
        ''' <returns>CSetupInfo</returns>
        Public Property SetupInfo() As CSetupInfo
            Get
                Return mySetupInfo
            End Get
            Set(ByVal value As CSetupInfo)
                mySetupInfo = value
            End Set
        End Property
        ''' <summary>
        ''' Created eagerly so SetupInfo is never Nothing on a new instance, which Copy and Equals
        ''' rely on. Assigning Nothing through the setter makes both throw NullReferenceException.
        ''' </summary>
        Private mySetupInfo As New CSetupInfo

        ''' <summary>
        ''' 電源プラグインON OFF通知 有効/無効
        ''' </summary>
        ''' <value>String</value>
        ''' <returns>String</returns>
        Public Property EnableNotification() As String
            Get
                Return myEnableNotification
            End Get
            Set(ByVal value As String)
                myEnableNotification = value
            End Set
        End Property
        ''' <summary>
        ''' Starts empty. NOTIFICATION_ENABLE has the same text "Enable" as BMLINKS_ENABLE, so the
        ''' two are equal as strings.
        ''' </summary>
        Private myEnableNotification As String = ""

#End Region

#Region "コンストラクタ"
        ''' <summary>
        ''' コンストラクタ
        ''' </summary>
        Public Sub New()

        End Sub
#End Region

#Region "パブリックメソッド"
        ''' <summary>
        ''' マシン情報をディープコピーする
        ''' </summary>
        Public Function Copy() As CBmlinksSetting
            ' The new instance first gets its initializer defaults, including a fresh CSetupInfo,
            ' and then has each of them overwritten below.
            Dim objInfo As New CBmlinksSetting()

            ' .NET strings are immutable, so assigning the same references is enough for the
            ' string fields.
            objInfo.EnableBmlinks = EnableBmlinks
            objInfo.EnablePrintSsl = EnablePrintSsl
            objInfo.SoapPortNo = SoapPortNo
            objInfo.TiffPortNo = TiffPortNo
            objInfo.SoapSslPortNo = SoapSslPortNo
            objInfo.TiffSslPortNo = TiffSslPortNo
            objInfo.ClientRequestTimeOut = ClientRequestTimeOut
            objInfo.ClientResponseTimeOut = ClientResponseTimeOut
            objInfo.AdvertiseCacheMaxAge = AdvertiseCacheMaxAge
            objInfo.PrintServiceName = PrintServiceName
            objInfo.FriendlyName = FriendlyName
            ' The clone receives the object CSetupInfo.Copy returns instead of the source's own
            ' reference.
            objInfo.SetupInfo = SetupInfo.Copy
            objInfo.EnableNotification = EnableNotification

            Return objInfo
        End Function

        ''' <summary>
        ''' 自身と指定されたオブジェクトが等しいかどうか評価する
        ''' </summary>
        ''' <param name="objInfo">
        ''' 比較対象のオブジェクト
        ''' </param>
        ''' <returns>
        ''' True: 等しい／False: 等しくない
        ''' </returns>
        Public Overloads Function Equals(ByVal objInfo As CBmlinksSetting) As Boolean
            ' Overloads, not Overrides: this version runs only when the argument's static type is
            ' CBmlinksSetting, and calls through Object use the inherited Object.Equals. objInfo
            ' and every string field on this side must be non-Nothing, or the member access throws
            ' NullReferenceException.
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so "enable" does not match
                ' "Enable". The first mismatch returns False without checking later fields.
                If Not EnableBmlinks.Equals(.EnableBmlinks) Then Return False
                If Not EnablePrintSsl.Equals(.EnablePrintSsl) Then Return False
                If Not SoapPortNo.Equals(.SoapPortNo) Then Return False
                If Not TiffPortNo.Equals(.TiffPortNo) Then Return False
                If Not SoapSslPortNo.Equals(.SoapSslPortNo) Then Return False
                If Not TiffSslPortNo.Equals(.TiffSslPortNo) Then Return False
                If Not ClientRequestTimeOut.Equals(.ClientRequestTimeOut) Then Return False
                If Not ClientResponseTimeOut.Equals(.ClientResponseTimeOut) Then Return False
                If Not AdvertiseCacheMaxAge.Equals(.AdvertiseCacheMaxAge) Then Return False
                If Not PrintServiceName.Equals(.PrintServiceName) Then Return False
                If Not FriendlyName.Equals(.FriendlyName) Then Return False
                ' Delegates to whichever Equals CSetupInfo resolves for this argument type.
                If Not SetupInfo.Equals(.SetupInfo) Then Return False
                If Not EnableNotification.Equals(.EnableNotification) Then Return False
            End With
            ' Reached only when all thirteen comparisons matched.
            Return True
        End Function

#End Region

    End Class

End Namespace
