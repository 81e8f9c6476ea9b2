Namespace AdminSetting.DetailInfo
	''' <summary>
	''' Contact information of manufacturing company or OEM.
	''' </summary>
	''' <remarks></remarks>
	<System.Xml.Serialization.XmlType(TypeName:="GeneralContact")> _
	Public Class CGeneralContact
		''' <summary>
		''' Site name.
		''' </summary>
		''' <remarks></remarks>
		Private mySiteName As String = ""
		''' <summary>
		''' Site name.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property SiteName() As String
			Get
				' The XML type name here is "GeneralContact" with no namespace set. This differs
				' from CDeviceGeneralInfo, whose type carries the DetailInfo namespace.
				Return mySiteName
			End Get
			Set(ByVal value As String)
				mySiteName = value
			End Set
		End Property

		''' <summary>
		''' Contact information which manufacture give info to the users.
		''' </summary>
		''' <remarks></remarks>
		Private myInfo As String = ""
		''' <summary>
		''' Contact information which manufacture give info to the users.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Info() As String
			Get
				Return myInfo
			End Get
			Set(ByVal value As String)
				myInfo = value
			End Set
		End Property

		''' <summary>
		''' URL of device HP Contains Custumizing tips.
		''' </summary>
		''' <remarks></remarks>
		Private myProductHelpUrl As String = ""
		''' <summary>
		''' URL of device HP Contains Custumizing tips.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property ProductHelpUrl() As String
			Get
				Return myProductHelpUrl
			End Get
			Set(ByVal value As String)
				' The value is stored as given, with no check of the URL format. Any text,
				' including "", is accepted.
				myProductHelpUrl = value
			End Set
		End Property

		''' <summary>
		''' Company URL generally contains trouble shoot tips.
		''' </summary>
		''' <remarks></remarks>
		Private myCorpUrl As String = ""
		''' <summary>
		''' Company URL generally contains trouble shoot tips.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property CorpUrl() As String
			Get
				Return myCorpUrl
			End Get
			Set(ByVal value As String)
				myCorpUrl = value
			End Set
		End Property

		''' <summary>
		''' Supply information
		''' </summary>
		''' <remarks></remarks>
		Private mySupplyInfo As String = ""
		''' <summary>
		''' Supply information
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property SupplyInfo() As String
			Get
				Return mySupplyInfo
			End Get
			Set(ByVal value As String)
				mySupplyInfo = value
			End Set
		End Property

		''' <summary>
		''' Phone number
		''' </summary>
		''' <remarks></remarks>
		Private myPhoneNumber As String = ""
		''' <summary>
		''' Phone number
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property PhoneNumber() As String
			Get
				Return myPhoneNumber
			End Get
			Set(ByVal value As String)
				' The value is stored as raw text, so spaces, dashes or a leading plus sign are
				' kept. They also matter when Equals compares two contacts.
				myPhoneNumber = value
			End Set
		End Property

		''' <summary>
		''' Email address
		''' </summary>
		''' <remarks></remarks>
		Private myEmailAddress As String = ""
		''' <summary>
		''' Email address
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property EmailAddress() As String
			Get
				Return myEmailAddress
			End Get
			Set(ByVal value As String)
				' The value is stored as given, with no check of the address format.
				myEmailAddress = value
			End Set
		End Property

		''' <summary>
		''' The URL of the information about the useful unlity program class for this model.
		''' </summary>
		''' <remarks></remarks>
		Private myUtilityLink As String = ""
		''' <summary>
		''' The URL of the information about the useful unlity program class for this model.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property UtilityLink() As String
			Get
				Return myUtilityLink
			End Get
			Set(ByVal value As String)
				myUtilityLink = value
			End Set
		End Property

		''' <summary>
		''' The URL of Online Help.
		''' </summary>
		''' <remarks></remarks>
		Private myOnlineHelpUrl As String = ""
		''' <summary>
		''' The URL of Online Help.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property OnlineHelpUrl() As String
			Get
				Return myOnlineHelpUrl
			End Get
			Set(ByVal value As String)
				myOnlineHelpUrl = value
			End Set
		End Property

		''' <summary>
		''' The URL for download the printer driver provided by this company. 
		''' </summary>
		''' <remarks></remarks>
		Private myDriverUrl As String = ""
		''' <summary>
		''' The URL for download the printer driver provided by this company. 
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property DriverUrl() As String
			Get
				Return myDriverUrl
			End Get
			Set(ByVal value As String)
				myDriverUrl = value
			End Set
		End Property

		''' <summary>
		''' Kept public and parameterless for XmlSerializer. All ten fields start as "", so Copy and
		''' Equals work on a fresh instance.
		''' </summary>
		Public Sub New()
		End Sub

		''' <summary>
		''' Function for performing deep copy
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CGeneralContact
			' Every member is a string, and strings are immutable. Copying the references
			' therefore gives a copy that no later change to this instance can reach.
			Dim copyInstance As New CGeneralContact
			With copyInstance
				.SiteName = Me.SiteName
				.Info = Me.Info
				.ProductHelpUrl = Me.ProductHelpUrl
				.CorpUrl = Me.CorpUrl
				.SupplyInfo = Me.SupplyInfo
				.PhoneNumber = Me.PhoneNumber
				.EmailAddress = Me.EmailAddress
				.UtilityLink = Me.UtilityLink
				.OnlineHelpUrl = Me.OnlineHelpUrl
				.DriverUrl = Me.DriverUrl
			End With
			Return copyInstance
		End Function

		''' <summary>
		''' Function for Comparing 2 object value. 
		''' </summary>
		''' <param name="objInfo">Input data for inspection.</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CGeneralContact) As Boolean
			' objInfo must not be Nothing. No field on this instance may be Nothing either,
			' because each test calls Equals on this instance's value. Comparison is ordinal and
			' case-sensitive, so URLs that differ only in letter case or by a trailing slash count
			' as different.
			With objInfo
				'Site name.
				If Not Me.SiteName.Equals(.SiteName) Then Return False
				'Contact information which manufacture give info to the users.
				If Not Me.Info.Equals(.Info) Then Return False
				'URL of device HP Contains Custumizing tips.
				If Not Me.ProductHelpUrl.Equals(.ProductHelpUrl) Then Return False
				'Company URL generally contains trouble shoot tips.
				If Not Me.CorpUrl.Equals(.CorpUrl) Then Return False
				'Supply information
				If Not Me.SupplyInfo.Equals(.SupplyInfo) Then Return False
				'Phone number
				If Not Me.PhoneNumber.Equals(.PhoneNumber) Then Return False
				'Email address
				If Not Me.EmailAddress.Equals(.EmailAddress) Then Return False
				'The URL of the information about the useful unlity program class for this model.
				If Not Me.UtilityLink.Equals(.UtilityLink) Then Return False
				'The URL of Online Help.
				If Not Me.OnlineHelpUrl.Equals(.OnlineHelpUrl) Then Return False
				'The URL for download the printer driver provided by this company. 
				If Not Me.DriverUrl.Equals(.DriverUrl) Then Return False
			End With

			' This is reached only when all ten strings match exactly.
			Return True
		End Function

	End Class

End Namespace
