' Holds BMLinks settings as XML-serializable data: an enable choice, a print-SSL choice, four port
' numbers, two timeouts, a cache age, two names, a notification choice and a nested CSetupInfo.
' All of them except SetupInfo are plain strings. Copy builds a new instance by assigning every
' string and copying SetupInfo through its own Copy. Equals walks the same properties in the same
' order and returns False at the first mismatch. The constants give the text values for the choice
' properties, but nothing in the class enforces them.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

''' <summary>
''' XmlType gives the serialized type the name BmlinksSetting. XmlSerializer needs the public
''' parameterless constructor below and writes each public read-write property. The constants are
''' not written.
''' </summary>
<System.Xml.Serialization.XmlType(TypeName:="BmlinksSetting")> _
Public Class CBmlinksSetting
    Public Sub New()

    End Sub
#Region "定数"

    ''' <summary>
    ''' The constants are grouped by prefix, and each prefix matches a property below. No setter
    ''' checks a value against them; each one stores any string as given.
    ''' </summary>
    Public Const BMLINKS_ENABLE As String = "Enable"
    Public Const BMLINKS_PRINTDISABLE As String = "PrintDisable"
    Public Const BMLINKS_DISABLE As String = "Disable"
    Public Const PRINTSSL_OFF As String = "Off"
    Public Const PRINTSSL_SSLONLY As String = "SslOnly"
    Public Const PRINTSSL_SSLBOTH As String = "SslBoth"
    Public Const ADVERTISECACHEMAXAGE_30MIN As String = "30Min"
    Public Const ADVERTISECACHEMAXAGE_1HR As String = "1Hr"
    Public Const ADVERTISECACHEMAXAGE_3HR As String = "3Hr"
    Public Const ADVERTISECACHEMAXAGE_6HR As String = "6Hr"
    Public Const ADVERTISECACHEMAXAGE_12HR As String = "12Hr"
    Public Const ADVERTISECACHEMAXAGE_24HR As String = "24Hr"
    ''' <summary>
    ''' NOTIFICATION_ENABLE and BMLINKS_ENABLE are the same text, "Enable", and both DISABLE
    ''' constants are "Disable". A stored value therefore does not tell which constant set it.
    ''' </summary>
    Public Const NOTIFICATION_ENABLE As String = "Enable"
    Public Const NOTIFICATION_DISABLE As String = "Disable"
#End Region

#Region "プロパティ"

    ''' <summary>
    ''' The field starts empty, which matches none of the BMLINKS_ constants, so a new instance
    ''' holds no choice until one is assigned. EnablePrintSsl, AdvertiseCacheMaxAge and
    ''' EnableNotification start empty the same way.
    ''' </summary>
    Private myEnableBmlinks As String = ""
    ''' <summary>
    ''' Bmlinksを利用するかを取得または設定します
    ''' </summary>
    ''' <value>Bmlinksを利用するか</value>
    ''' <returns>Bmlinksを利用するか</returns>
    ''' <remarks></remarks>
    Public Property EnableBmlinks() As String
        Set(ByVal value As String)
            myEnableBmlinks = value
        End Set
        Get
            Return myEnableBmlinks
        End Get
    End Property

    Private myEnablePrintSsl As String = ""
    ''' <summary>
    ''' PrintSslを利用するかを取得または設定します
    ''' </summary>
    ''' <value>PrintSslを利用するか</value>
    ''' <returns>PrintSslを利用するか</returns>
    ''' <remarks></remarks>
    Public Property EnablePrintSsl() As String
        Set(ByVal value As String)
            myEnablePrintSsl = value
        End Set
        Get
            Return myEnablePrintSsl
        End Get
    End Property

    ''' <summary>
    ''' Port numbers are kept as text with no numeric check. Each of the four starts at "1" and is
    ''' copied and compared as a string.
    ''' </summary>
    Private mySoapPortNo As String = "1"
    ''' <summary>
    ''' Soap用ポート番号を取得または設定します
    ''' </summary>
    ''' <value>Soap用ポート番号</value>
    ''' <returns>Soap用ポート番号</returns>
    ''' <remarks></remarks>
    Public Property SoapPortNo() As String
        Set(ByVal value As String)
            mySoapPortNo = value
        End Set
        Get
            Return mySoapPortNo
        End Get
    End Property

    Private myTiffPortNo As String = "1"
    ''' <summary>
    ''' Tiff用ポート番号を取得または設定します
    ''' </summary>
    ''' <value>Tiff用ポート番号</value>
    ''' <returns>Tiff用ポート番号</returns>
    ''' <remarks></remarks>
    Public Property TiffPortNo() As String
        Set(ByVal value As String)
            myTiffPortNo = value
        End Set
        Get
            Return myTiffPortNo
        End Get
    End Property

    Private mySoapSslPortNo As String = "1"
    ''' <summary>
    ''' PrintSsl SoapSsl用ポート番号を取得または設定します
    ''' </summary>
    ''' <value>PrintSsl SoapSsl用ポート番号</value>
    ''' <returns>PrintSsl SoapSsl用ポート番号</returns>
    ''' <remarks></remarks>
    Public Property SoapSslPortNo() As String
        Set(ByVal value As String)
            mySoapSslPortNo = value
        End Set
        Get
            Return mySoapSslPortNo
        End Get
    End Property

    Private myTiffSslPortNo As String = "1"
    ''' <summary>
    ''' PrintSsl TiffSsl用ポート番号を取得または設定します
    ''' </summary>
    ''' <value>PrintSsl TiffSsl用ポート番号</value>
    ''' <returns>PrintSsl TiffSsl用ポート番号</returns>
    ''' <remarks></remarks>
    Public Property TiffSslPortNo() As String
        Set(ByVal value As String)
            myTiffSslPortNo = value
        End Set
        Get
            Return myTiffSslPortNo
        End Get
    End Property

    ''' <summary>
    ''' Timeouts are text as well and start at "30". Because Equals compares strings ordinally, "30"
    ''' and "030" count as different settings, although both stand for the same number.
    ''' </summary>
    Private myClientRequestTimeOut As String = "30"
    ''' <summary>
    ''' クライアントリクエストタイムアウトを取得または設定します
    ''' </summary>
    ''' <value>クライアントリクエストタイムアウト</value>
    ''' <returns>クライアントリクエストタイムアウト</returns>
    ''' <remarks></remarks>
    Public Property ClientRequestTimeOut() As String
        Set(ByVal value As String)
            myClientRequestTimeOut = value
        End Set
        Get
            Return myClientRequestTimeOut
        End Get
    End Property

    Private myClientResponseTimeOut As String = "30"
    ''' <summary>
    ''' クライアントレスポンスタイムアウトを取得または設定します
    ''' </summary>
    ''' <value>クライアントレスポンスタイムアウト</value>
    ''' <returns>クライアントレスポンスタイムアウト</returns>
    ''' <remarks></remarks>
    Public Property ClientResponseTimeOut() As String
        Set(ByVal value As String)
            myClientResponseTimeOut = value
        End Set
        Get
            Return myClientResponseTimeOut
        End Get
    End Property

    Private myAdvertiseCacheMaxAge As String = ""
    ''' <summary>
    ''' キャッシュエージ期間を取得または設定します
    ''' </summary>
    ''' <value>キャッシュエージ期間</value>
    ''' <returns>キャッシュエージ期間</returns>
    ''' <remarks></remarks>
    Public Property AdvertiseCacheMaxAge() As String
        Set(ByVal value As String)
            myAdvertiseCacheMaxAge = value
        End Set
        Get
            Return myAdvertiseCacheMaxAge
        End Get
    End Property

    Private myPrintServiceName As String = ""
    ''' <summary>
    ''' プリントサービス名を取得または設定します
    ''' </summary>
    ''' <value>プリントサービス名</value>
    ''' <returns>プリントサービス名</returns>
    ''' <remarks></remarks>
    Public Property PrintServiceName() As String
        Set(ByVal value As String)
            myPrintServiceName = value
        End Set
        Get
            Return myPrintServiceName
        End Get
    End Property

    Private myFriendlyName As String = ""
    ''' <summary>
    ''' フレンドリー名を取得または設定します
    ''' </summary>
    ''' <value>フレンドリー名</value>
    ''' <returns>フレンドリー名</returns>
    ''' <remarks></remarks>
    Public Property FriendlyName() As String
        Set(ByVal value As String)
            myFriendlyName = value
        End Set
        Get
            Return myFriendlyName
        End Get
    End Property

    ''' <summary>
    ''' SetupInfo starts as its own CSetupInfo instance, so Copy and Equals have an object to call
    ''' into. If Nothing is assigned through the setter, both of those calls raise
    ''' NullReferenceException.
    ''' </summary>
    Private mySetupInfo As New Parameter.CSetupInfo
    ''' <summary>
    ''' SetupInfo情報を取得または設定します
    ''' </summary>
    ''' <value>SetupInfo情報</value>
    ''' <returns>SetupInfo情報</returns>
    ''' <remarks></remarks>
    Public Property SetupInfo() As Parameter.CSetupInfo
        Set(ByVal value As Parameter.CSetupInfo)
            mySetupInfo = value
        End Set
        Get
            Return mySetupInfo
        End Get
    End Property

    Private myEnableNotification As String = ""
    ''' <summary>
    ''' イベント通知を利用するかを取得または設定します
    ''' </summary>
    ''' <value>イベント通知を利用するか</value>
    ''' <returns>イベント通知を利用するか</returns>
    ''' <remarks></remarks>
    Public Property EnableNotification() As String
        Set(ByVal value As String)
            myEnableNotification = value
        End Set
        Get
            Return myEnableNotification
        End Get
    End Property

#End Region

#Region "メソッド"

    ''' <summary>
    ''' 設定値をコピーする
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>値型のものはコピーして終了、参照型のものはインスタンスを取得してからコピーする</remarks>
    Public Function Copy() As CBmlinksSetting
        ' Each string is assigned directly. Only SetupInfo, the one nested object, goes through
        ' its own Copy. A property added to the class must also be added here and in Equals, or
        ' copies and comparisons will leave it out.
        Dim ntwBmlinksSetting As New CBmlinksSetting
        With ntwBmlinksSetting
            .EnableBmlinks = EnableBmlinks
            .EnablePrintSsl = EnablePrintSsl
            .SoapPortNo = SoapPortNo
            .TiffPortNo = TiffPortNo
            .SoapSslPortNo = SoapSslPortNo
            .TiffSslPortNo = TiffSslPortNo
            .ClientRequestTimeOut = ClientRequestTimeOut
            .ClientResponseTimeOut = ClientResponseTimeOut
            .AdvertiseCacheMaxAge = AdvertiseCacheMaxAge
            .PrintServiceName = PrintServiceName
            .FriendlyName = FriendlyName
            .SetupInfo = SetupInfo.Copy
            .EnableNotification = EnableNotification
        End With
        Return ntwBmlinksSetting
    End Function

    ''' <summary>
    ''' 設定値を比較する
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CBmlinksSetting) As Boolean
        ' The thirteen properties are checked in declaration order. Strings use ordinal,
        ' case-sensitive String.Equals, and the method returns False at the first mismatch. For
        ' example, "Enable" against "enable" in EnableBmlinks returns False without checking the
        ' rest. A Nothing argument, or a Nothing string on this side, raises
        ' NullReferenceException.
        With objInfo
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
            ' CSetupInfo's own Equals decides what counts as equal for the nested object.
            If Not SetupInfo.Equals(.SetupInfo) Then Return False
            If Not EnableNotification.Equals(.EnableNotification) Then Return False
        End With

        Return True
    End Function

#End Region

End Class

End Namespace
