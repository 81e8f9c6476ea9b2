' Holds the BMLinks network settings of a device as strings, plus one nested setup-info object,
' for XmlSerializer under the type name BmlinksSetting. Each property reads and writes its backing
' field directly with no validation, so ports, timeouts and mode values stay plain text and are
' not range-checked here. Copy builds an independent instance by copying each string and cloning
' the nested CSetupInfo through its own Copy. Equals compares the same thirteen values in order
' and returns False at the first difference.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter
#Region "CBmlinksSetting"


	''' <summary>情報クラス/無し</summary>
	''' <remarks></remarks>
Namespace AdminSetting.Network
	''' <summary>
	''' The XML type name is fixed to BmlinksSetting, so serialized documents use that name rather
	''' than the class name with its C prefix.
	''' </summary>
	<System.Xml.Serialization.XmlTypeAttribute(TypeName:="BmlinksSetting")> _
	Public Class CBmlinksSetting 
#Region " Declaration "
		''' <summary>BMLinksの設定（Enable）</summary>
		Public Const BMLINKS_ENABLE As String = "Enable"
		''' <summary>BMLinksの設定（印刷のみDisable）</summary>
		Public Const BMLINKS_PRINTDISABLE As String = "PrintDisable"
		''' <summary>BMLinksの設定（Disable）</summary>
		Public Const BMLINKS_DISABLE As String = "Disable"
		''' <summary>印刷用SSLの設定（効果なし）</summary>
		Public Const PRINTSSL_OFF As String = "Off"
		''' <summary>印刷用SSLの設定（SSL通信のみに制限する）</summary>
		Public Const PRINTSSL_SSLONLY As String = "SslOnly"
		''' <summary>印刷用SSLの設定（SSL通信も許可する）</summary>
		Public Const PRINTSSL_SSLBOTH As String = "SslBoth"
		''' <summary> 広告データのキャッシュが有効な最大時間の設定値（30分）</summary>
		Public Const ADVERTISECACHEMAXAGE_30MIN As String = "30Min"
		''' <summary> 広告データのキャッシュが有効な最大時間の設定値（1時間）</summary>
		Public Const ADVERTISECACHEMAXAGE_1HR As String = "1Hr"
		''' <summary> 広告データのキャッシュが有効な最大時間の設定値（3時間）</summary>
		Public Const ADVERTISECACHEMAXAGE_3HR As String = "3Hr"
		''' <summary> 広告データのキャッシュが有効な最大時間の設定値（6時間）</summary>
		Public Const ADVERTISECACHEMAXAGE_6HR As String = "6Hr"
		''' <summary> 広告データのキャッシュが有効な最大時間の設定値（12時間）</summary>
		Public Const ADVERTISECACHEMAXAGE_12HR As String = "12Hr"
		''' <summary> 広告データのキャッシュが有効な最大時間の設定値（24時間）</summary>
		Public Const ADVERTISECACHEMAXAGE_24HR As String = "24Hr"
		''' <summary> ScanToApp通知設定（有効）</summary>
		Public Const NOTIFICATION_ENABLE As String = "Enable"
		''' <summary> ScanToApp通知設定（無効）</summary>
		Public Const NOTIFICATION_DISABLE As String = "Disable"

#End Region

#Region " Variable "
		''' <summary>BMLinksの設定</summary>
		Private myEnableBmlinks As String = String.Empty
		''' <summary>印刷用SSLの設定</summary>
		Private myEnablePrintSsl As String = String.Empty
		''' <summary>SOAPポート番号</summary>
		Private mySoapPortNo As String = "1"
		''' <summary>TIFFポート番号</summary>
		Private myTiffPortNo As String = "1"
		''' <summary>SOAP(SSL)ポート番号</summary>
		Private mySoapSslPortNo As String = "1"
		''' <summary>TIFF(SSL)ポート番号</summary>
		Private myTiffSslPortNo As String = "1"
		''' <summary>要求タイムアウト時間</summary>
		Private myClientRequestTimeOut As String = "30"
		''' <summary>応答タイムアウト時間</summary>
		Private myClientResponseTimeOut As String = "30"
		''' <summary>広告データのキャッシュが有効な最大時間</summary>
		Private myAdvertiseCacheMaxAge As String = String.Empty
		''' <summary>プリントサービス名称</summary>
		Private myPrintServiceName As String = String.Empty
		''' <summary>フレンドリ名称</summary>
		Private myFriendlyName As String = String.Empty
		''' <summary>プリンタドライバ登録URL</summary>
		Private mySetupInfo As New CSetupInfo
		''' <summary>ScanToApp通知設定</summary>
		Private myEnableNotification As String = String.Empty

#End Region
#Region " Property "
		''' <summary>BMLinksの設定</summary>
		Public Property EnableBmlinks() As String
			Get
				Return myEnableBmlinks
			End Get
			Set(ByVal Value As String)
				' Any string is accepted; the BMLINKS_ constants above name the values for this
				' field, but nothing here rejects other text.
				myEnableBmlinks = Value
			End Set
		End Property
		''' <summary>印刷用SSLの設定</summary>
		Public Property EnablePrintSsl() As String
			Get
				Return myEnablePrintSsl
			End Get
			Set(ByVal Value As String)
				' The PRINTSSL_ constants name the values for this field; the field starts empty,
				' so it matches none of them until set.
				myEnablePrintSsl = Value
			End Set
		End Property
		''' <summary>SOAPポート番号</summary>
		Public Property SoapPortNo() As String
			Get
				Return mySoapPortNo
			End Get
			Set(ByVal Value As String)
				' Port numbers are kept as text and start as "1" from the field initializers; text
				' such as "abc" is stored unchanged.
				mySoapPortNo = Value
			End Set
		End Property
		''' <summary>TIFFポート番号</summary>
		Public Property TiffPortNo() As String
			Get
				Return myTiffPortNo
			End Get
			Set(ByVal Value As String)
				myTiffPortNo = Value
			End Set
		End Property
		''' <summary>SOAP(SSL)ポート番号</summary>
		Public Property SoapSslPortNo() As String
			Get
				Return mySoapSslPortNo
			End Get
			Set(ByVal Value As String)
				mySoapSslPortNo = Value
			End Set
		End Property
		''' <summary>TIFF(SSL)ポート番号</summary>
		Public Property TiffSslPortNo() As String
			Get
				Return myTiffSslPortNo
			End Get
			Set(ByVal Value As String)
				myTiffSslPortNo = Value
			End Set
		End Property
		''' <summary>要求タイムアウト時間</summary>
		Public Property ClientRequestTimeOut() As String
			Get
				Return myClientRequestTimeOut
			End Get
			Set(ByVal Value As String)
				' Both timeouts start as "30" and are held as text, so any numeric range is left
				' to the code that reads them.
				myClientRequestTimeOut = Value
			End Set
		End Property
		''' <summary>応答タイムアウト時間</summary>
		Public Property ClientResponseTimeOut() As String
			Get
				Return myClientResponseTimeOut
			End Get
			Set(ByVal Value As String)
				myClientResponseTimeOut = Value
			End Set
		End Property
		''' <summary>広告データのキャッシュが有効な最大時間</summary>
		Public Property AdvertiseCacheMaxAge() As String
			Get
				Return myAdvertiseCacheMaxAge
			End Get
			Set(ByVal Value As String)
				' The ADVERTISECACHEMAXAGE_ constants, from "30Min" to "24Hr", name the values for
				' this field; it starts empty.
				myAdvertiseCacheMaxAge = Value
			End Set
		End Property
		''' <summary>プリントサービス名称</summary>
		Public Property PrintServiceName() As String
			Get
				Return myPrintServiceName
			End Get
			Set(ByVal Value As String)
				myPrintServiceName = Value
			End Set
		End Property
		''' <summary>フレンドリ名称</summary>
		Public Property FriendlyName() As String
			Get
				Return myFriendlyName
			End Get
			Set(ByVal Value As String)
				myFriendlyName = Value
			End Set
		End Property
		''' <summary>プリンタドライバ登録URL</summary>
		Public Property SetupInfo() As CSetupInfo
			Get
				Return mySetupInfo
			End Get
			Set(ByVal Value As CSetupInfo)
				' Copy and Equals both dereference SetupInfo, so assigning Nothing here makes
				' either of them throw NullReferenceException.
				mySetupInfo = Value
			End Set
		End Property
		''' <summary>ScanToApp通知設定</summary>
		Public Property EnableNotification() As String
			Get
				Return myEnableNotification
			End Get
			Set(ByVal Value As String)
				' NOTIFICATION_ENABLE and NOTIFICATION_DISABLE have the same text as
				' BMLINKS_ENABLE and BMLINKS_DISABLE, so either set of constants yields equal
				' strings.
				myEnableNotification = Value
			End Set
		End Property

#End Region
#Region " Constructor "
		''' <summary>
		''' デフォルトコンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
		End Sub
#End Region
#Region " ToString "
		''' <summary>
		''' このインスタンスの複製を作成する
		''' </summary>
		''' <returns>複製したインスタンス</returns>
		''' <remarks></remarks>
		Public Function Copy() As CBmlinksSetting
			' The new instance starts with the field-initializer defaults, but every field is
			' overwritten below, so none of those defaults reach the copy.
			Dim cInfo As New CBmlinksSetting

			cInfo.EnableBmlinks = Me.EnableBmlinks
			cInfo.EnablePrintSsl = Me.EnablePrintSsl
			cInfo.SoapPortNo = Me.SoapPortNo
			cInfo.TiffPortNo = Me.TiffPortNo
			cInfo.SoapSslPortNo = Me.SoapSslPortNo
			cInfo.TiffSslPortNo = Me.TiffSslPortNo
			cInfo.ClientRequestTimeOut = Me.ClientRequestTimeOut
			cInfo.ClientResponseTimeOut = Me.ClientResponseTimeOut
			cInfo.AdvertiseCacheMaxAge = Me.AdvertiseCacheMaxAge
			cInfo.PrintServiceName = Me.PrintServiceName
			cInfo.FriendlyName = Me.FriendlyName
			' The nested object is cloned, so editing the copy's SetupInfo leaves the original
			' untouched; the string fields can share references because strings are immutable.
			cInfo.SetupInfo = Me.SetupInfo.Copy()
			cInfo.EnableNotification = Me.EnableNotification
			Return cInfo
		End Function
		''' <summary>
		''' String.Equals here is ordinal and case-sensitive, so "enable" against "Enable" gives
		''' False. objInfo must not be Nothing, and no string property on Me may be Nothing, because
		''' each check calls Equals on Me's value.
		''' </summary>
		Public Function Equals(ByVal objInfo As CBmlinksSetting) As Boolean
			With objInfo
				If Me.EnableBmlinks.Equals(.EnableBmlinks) = False Then Return False
				If Me.EnablePrintSsl.Equals(.EnablePrintSsl) = False Then Return False
				If Me.SoapPortNo.Equals(.SoapPortNo) = False Then Return False
				If Me.TiffPortNo.Equals(.TiffPortNo) = False Then Return False
				If Me.SoapSslPortNo.Equals(.SoapSslPortNo) = False Then Return False
				If Me.TiffSslPortNo.Equals(.TiffSslPortNo) = False Then Return False
				If Me.ClientRequestTimeOut.Equals(.ClientRequestTimeOut) = False Then Return False
				If Me.ClientResponseTimeOut.Equals(.ClientResponseTimeOut) = False Then Return False
				If Me.AdvertiseCacheMaxAge.Equals(.AdvertiseCacheMaxAge) = False Then Return False
				If Me.PrintServiceName.Equals(.PrintServiceName) = False Then Return False
				If Me.FriendlyName.Equals(.FriendlyName) = False Then Return False
				' The comparison of the nested setup info is left entirely to CSetupInfo.Equals.
				If Me.SetupInfo.Equals(.SetupInfo) = False Then Return False
				If Me.EnableNotification.Equals(.EnableNotification) = False Then Return False
			End With
			' Reached only when all thirteen values match.
			Return True
		End Function
#End Region
	End Class
End Namespace
#End Region
