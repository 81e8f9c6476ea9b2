' Holds one set of BMLinks network settings as plain strings plus a nested setup-info object, and
' maps them to the XML type name "BmlinksSetting" for XmlSerializer. Callers read and write values
' through the properties. Copy builds an independent instance, and Equals compares two instances
' field by field. Any new property has to be added to both Copy and Equals, or copies will
' silently lose it and comparisons will ignore it.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
	<XmlType(TypeName:="BmlinksSetting")> _
	Public Class CBmlinksSetting

		#Region "Constants"
		''' <summary>
		''' Named text values for the string properties. Nothing in this class checks that a
		''' property holds one of them. BMLINKS_ENABLE and NOTIFICATION_ENABLE share the text
		''' "Enable", so a stored value alone does not show which group it came from.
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
		Public Const NOTIFICATION_ENABLE As String = "Enable"
		Public Const NOTIFICATION_DISABLE As String = "Disable"
		#End Region

		#Region "Member variant"
		''' <summary>
		''' Ports and timeouts are kept as text and never parsed here. A new instance therefore
		''' starts with "1" for every port, "30" for both timeouts, and empty text for the rest.
		''' </summary>
		Private myEnableBmlinks As String = ""
		Private myEnablePrintSsl As String = ""
		Private mySoapPortNo As String = "1"
		Private myTiffPortNo As String = "1"
		Private mySoapSslPortNo As String = "1"
		Private myTiffSslPortNo As String = "1"
		Private myClientRequestTimeOut As String = "30"
		Private myClientResponseTimeOut As String = "30"
		Private myAdvertiseCacheMaxAge As String = ""
		Private myPrintServiceName As String = ""
		Private myFriendlyName As String = ""
		''' <summary>
		''' Created up front so SetupInfo is not Nothing on a fresh instance; Copy and Equals call
		''' methods on it.
		''' </summary>
		Private mySetupInfo As New CSetupInfo
		Private myEnableNotification As String = ""
		#End Region

		#Region "Properties"
		Public Property EnableBmlinks() As String
			Get
				Return myEnableBmlinks
			End Get
			Set(ByVal value As String)
				myEnableBmlinks = value
			End Set
		End Property

		Public Property EnablePrintSsl() As String
			Get
				Return myEnablePrintSsl
			End Get
			Set(ByVal value As String)
				myEnablePrintSsl = value
			End Set
		End Property

		Public Property SoapPortNo() As String
			Get
				Return mySoapPortNo
			End Get
			Set(ByVal value As String)
				mySoapPortNo = value
			End Set
		End Property

		Public Property TiffPortNo() As String
			Get
				Return myTiffPortNo
			End Get
			Set(ByVal value As String)
				myTiffPortNo = value
			End Set
		End Property

		Public Property SoapSslPortNo() As String
			Get
				Return mySoapSslPortNo
			End Get
			Set(ByVal value As String)
				mySoapSslPortNo = value
			End Set
		End Property

		Public Property TiffSslPortNo() As String
			Get
				Return myTiffSslPortNo
			End Get
			Set(ByVal value As String)
				myTiffSslPortNo = value
			End Set
		End Property

		Public Property ClientRequestTimeOut() As String
			Get
				Return myClientRequestTimeOut
			End Get
			Set(ByVal value As String)
				myClientRequestTimeOut = value
			End Set
		End Property

		Public Property ClientResponseTimeOut() As String
			Get
				Return myClientResponseTimeOut
			End Get
			Set(ByVal value As String)
				myClientResponseTimeOut = value
			End Set
		End Property

		Public Property AdvertiseCacheMaxAge() As String
			Get
				Return myAdvertiseCacheMaxAge
			End Get
			Set(ByVal value As String)
				myAdvertiseCacheMaxAge = value
			End Set
		End Property

		Public Property PrintServiceName() As String
			Get
				Return myPrintServiceName
			End Get
			Set(ByVal value As String)
				myPrintServiceName = value
			End Set
		End Property

		Public Property FriendlyName() As String
			Get
				Return myFriendlyName
			End Get
			Set(ByVal value As String)
				myFriendlyName = value
			End Set
		End Property

		''' <summary>
		''' The setter stores the given reference as is, so a caller that keeps that object can
		''' still change it afterwards.
		''' </summary>
		Public Property SetupInfo() As CSetupInfo
			Get
				Return mySetupInfo
			End Get
			Set(ByVal value As CSetupInfo)
				mySetupInfo = value
			End Set
		End Property

		Public Property EnableNotification() As String
			Get
				Return myEnableNotification
			End Get
			Set(ByVal value As String)
				myEnableNotification = value
			End Set
		End Property

		#End Region

		''' <summary>
		''' Returns a new instance. String fields are shared, which is harmless because .NET strings
		''' are immutable. Only the setup info is duplicated, through its own Copy.
		''' </summary>
		Public Function Copy() As CBmlinksSetting
			Dim objInfo As New CBmlinksSetting
			With objInfo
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
				' If SetupInfo has been set to Nothing, this call raises a NullReferenceException.
				.SetupInfo = SetupInfo.Copy()
				.EnableNotification = EnableNotification
			End With

			Return objInfo
		End Function

		''' <summary>
		''' Overloads rather than overrides Object.Equals, so it is chosen only when the argument's
		''' static type is CBmlinksSetting. Collections that call Object.Equals will not use it.
		''' objInfo must not be Nothing. Each of this instance's strings must also be non-Nothing,
		''' because Equals is called on them.
		''' </summary>
		Public Function Equals(ByVal objInfo As CBmlinksSetting) As Boolean
			With objInfo
				' String.Equals is ordinal and case-sensitive, so "enable" does not match
				' BMLINKS_ENABLE. The first mismatch returns at once, and later fields are not
				' checked.
				If EnableBmlinks.Equals(.EnableBmlinks) = False Then
					Return False
				End If
				If EnablePrintSsl.Equals(.EnablePrintSsl) = False Then
					Return False
				End If
				If SoapPortNo.Equals(.SoapPortNo) = False Then
					Return False
				End If
				If TiffPortNo.Equals(.TiffPortNo) = False Then
					Return False
				End If
				If SoapSslPortNo.Equals(.SoapSslPortNo) = False Then
					Return False
				End If
				If TiffSslPortNo.Equals(.TiffSslPortNo) = False Then
					Return False
				End If
				If ClientRequestTimeOut.Equals(.ClientRequestTimeOut) = False Then
					Return False
				End If
				If ClientResponseTimeOut.Equals(.ClientResponseTimeOut) = False Then
					Return False
				End If
				If AdvertiseCacheMaxAge.Equals(.AdvertiseCacheMaxAge) = False Then
					Return False
				End If
				If PrintServiceName.Equals(.PrintServiceName) = False Then
					Return False
				End If
				If FriendlyName.Equals(.FriendlyName) = False Then
					Return False
				End If
				' Equality of the nested object is decided by CSetupInfo's own Equals.
				If SetupInfo.Equals(.SetupInfo) = False Then
					Return False
				End If
				If EnableNotification.Equals(.EnableNotification) = False Then
					Return False
				End If
			End With
			' Reached only when all thirteen compared values match.
			Return True
		End Function

	End Class
End Namespace
