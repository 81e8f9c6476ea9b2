Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.AdminSetting.DetailInfo.Parameter

Namespace AdminSetting.DetailInfo

	''' <summary>
	''' Loading option information
	''' </summary>
	''' <remarks></remarks>
	<System.Xml.Serialization.XmlType(TypeName:="Option")> _
	Public Class CLoadingOption

#Region "Constant of string data"
		''' <summary>
		''' Value of property
		''' </summary>
		''' <remarks></remarks>
		Public Const Com_On = "On"
		''' <summary>
		''' Value of property
		''' </summary>
		''' <remarks></remarks>
		Public Const Com_Off = "Off"
#End Region

		''' <summary>
		''' Information about HDD.
		''' </summary>
		''' <remarks></remarks>
		Private myHdd As New CHdd
		''' <summary>
		''' Information about HDD.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Hdd() As CHdd
			Get
				Return myHdd
			End Get
			Set(ByVal value As CHdd)
				' Must not be set to Nothing, because Copy, Equals and IsSupportHddFunction all
				' call into it.
				myHdd = value
			End Set
		End Property

		''' <summary>
		''' Information about SSD.
		''' </summary>
		''' <remarks></remarks>
		Private mySsd As New CSsd
		''' <summary>
		''' Information about SSD.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Ssd() As CSsd
			Get
				Return mySsd
			End Get
			Set(ByVal value As CSsd)
				' Must not be set to Nothing, because Copy, Equals and IsSupportHddFunction all
				' call into it.
				mySsd = value
			End Set
		End Property

		''' <summary>
		''' Information about memory.
		''' </summary>
		''' <remarks></remarks>
		Private myMemory As New CMemory
		''' <summary>
		''' Information about memory.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Memory() As CMemory
			Get
				Return myMemory
			End Get
			Set(ByVal value As CMemory)
				myMemory = value
			End Set
		End Property

		''' <summary>
		''' Information about DUPLEX unit.
		''' </summary>
		''' <remarks></remarks>
		Private myDuplex As New CDuplex
		''' <summary>
		''' Information about DUPLEX unit.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Duplex() As CDuplex
			Get
				Return myDuplex
			End Get
			Set(ByVal value As CDuplex)
				myDuplex = value
			End Set
		End Property

		''' <summary>
		''' Information about ADF.
		''' </summary>
		''' <remarks></remarks>
		Private myAdf As New CAdf
		''' <summary>
		''' Information about ADF.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Adf() As CAdf
			Get
				Return myAdf
			End Get
			Set(ByVal value As CAdf)
				myAdf = value
			End Set
		End Property

		''' <summary>
		''' List of input unit
		''' </summary>
		''' <remarks></remarks>
		Private myInputUnit As New CInputUnit
		''' <summary>
		''' List of input unit
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		<System.Xml.Serialization.XmlElement(ElementName:="Input")> _
		Public Property InputUnit() As CInputUnit
			Get
				' The XmlElement attribute fixes the XML name as "Input". Renaming the property
				' does not change serialized output, but changing ElementName stops existing XML
				' from being read into it.
				Return myInputUnit
			End Get
			Set(ByVal value As CInputUnit)
				myInputUnit = value
			End Set
		End Property

		''' <summary>
		''' List of output unit
		''' </summary>
		''' <remarks></remarks>
		Private myOutputUnit As New COutputUnit
		''' <summary>
		''' List of output unit
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		<System.Xml.Serialization.XmlElement(ElementName:="Output")> _
		Public Property OutputUnit() As COutputUnit
			Get
				' The XmlElement attribute fixes the XML name as "Output", with the same rule as
				' InputUnit.
				Return myOutputUnit
			End Get
			Set(ByVal value As COutputUnit)
				myOutputUnit = value
			End Set
		End Property

		''' <summary>
		''' Supplemental information about the models implementing MSP V3.0, MSP V3.2 and MSP V4.0
		''' </summary>
		''' <remarks></remarks>
		Private myKmrds As String = ""
		''' <summary>
		''' Supplemental information about the models implementing MSP V3.0, MSP V3.2 and MSP V4.0
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Kmrds() As String
			Get
				Return myKmrds
			End Get
			Set(ByVal value As String)
				' Com_On and Com_Off are declared in this class, but no setter here limits its
				' string to them. Any text is stored.
				myKmrds = value
			End Set
		End Property

		''' <summary>
		''' User tracking device mounted on the device.
		''' </summary>
		''' <remarks></remarks>
		Private myExternalTrackManagementDevice As String = ""
		''' <summary>
		''' User tracking device mounted on the device.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property ExternalTrackManagementDevice() As String
			Get
				Return myExternalTrackManagementDevice
			End Get
			Set(ByVal value As String)
				myExternalTrackManagementDevice = value
			End Set
		End Property

		''' <summary>
		''' External key counter
		''' </summary>
		''' <remarks></remarks>
		Private myKeyCounter As String = ""
		''' <summary>
		''' External key counter
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property KeyCounter() As String
			Get
				Return myKeyCounter
			End Get
			Set(ByVal value As String)
				myKeyCounter = value
			End Set
		End Property

		''' <summary>
		''' External authentication mechanism
		''' </summary>
		''' <remarks></remarks>
		Private myCardAuthenticationDevice As String = ""
		''' <summary>
		''' External authentication mechanism
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property CardAuthenticationDevice() As String
			Get
				Return myCardAuthenticationDevice
			End Get
			Set(ByVal value As String)
				myCardAuthenticationDevice = value
			End Set
		End Property

		''' <summary>
		''' External biometric authentication mechanism
		''' </summary>
		''' <remarks></remarks>
		Private myBiometricAuthenticationDevice As String = ""
		''' <summary>
		''' External biometric authentication mechanism
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property BiometricAuthenticationDevice() As String
			Get
				Return myBiometricAuthenticationDevice
			End Get
			Set(ByVal value As String)
				myBiometricAuthenticationDevice = value
			End Set
		End Property

		''' <summary>
		''' Device which is able to load via device webserver.
		''' </summary>
		''' <remarks></remarks>
		Private myLoadableDevice As String = ""
		''' <summary>
		''' Device which is able to load via device webserver.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property LoadableDevice() As String
			Get
				Return myLoadableDevice
			End Get
			Set(ByVal value As String)
				myLoadableDevice = value
			End Set
		End Property


		''' <summary>
		''' Information that managed the type of card to be used.
		''' </summary>
		''' <remarks></remarks>
		Private myEnableCardType As New CEnableCardType
		''' <summary>
		''' Information that managed the type of card to be used.
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		<System.Xml.Serialization.XmlElement(ElementName:="EnableCardType")> _
		Public Property EnableCardType() As CEnableCardType
			Get
				' The ElementName equals the property name. Renaming the property alone therefore
				' leaves the XML element name unchanged.
				Return myEnableCardType
			End Get
			Set(ByVal value As CEnableCardType)
				myEnableCardType = value
			End Set
		End Property

		''' <summary>
		''' Authentication devices match to the biometric authentication
		''' </summary>
		''' <remarks></remarks>
		Private myBiometricAuthDeviceType As String = ""
		''' <summary>
		''' Authentication devices match to the biometric authentication
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property BiometricAuthDeviceType() As String
			Get
				Return myBiometricAuthDeviceType
			End Get
			Set(ByVal value As String)
				myBiometricAuthDeviceType = value
			End Set
		End Property


		''' <summary>
		''' Kept public and parameterless for XmlSerializer. Every nested object is created here, so
		''' Copy, Equals and IsSupportHddFunction work on a fresh instance.
		''' </summary>
		Public Sub New()
		End Sub

		''' <summary>
		''' Perform deep copy.
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CLoadingOption
			' The seven nested objects and EnableCardType go through their own Copy, so the copy
			' shares no mutable member with this instance. Strings are immutable, so assigning the
			' same reference is enough for them.
			Dim copyInstance As New CLoadingOption
			With copyInstance
				' Hdd, Ssd, Memory, Duplex, Adf, InputUnit, OutputUnit and EnableCardType must be
				' non-Nothing here, because Copy is called on each of them.
				.Hdd = Me.Hdd.Copy
				.Ssd = Me.Ssd.Copy
				.Memory = Me.Memory.Copy
				.Duplex = Me.Duplex.Copy
				.Adf = Me.Adf.Copy
				.InputUnit = Me.InputUnit.Copy
				.OutputUnit = Me.OutputUnit.Copy
				.Kmrds = Me.Kmrds
				.ExternalTrackManagementDevice = Me.ExternalTrackManagementDevice
				.KeyCounter = Me.KeyCounter
				.CardAuthenticationDevice = Me.CardAuthenticationDevice
				.BiometricAuthenticationDevice = Me.BiometricAuthenticationDevice
				.LoadableDevice = Me.LoadableDevice
				.EnableCardType = Me.EnableCardType.Copy
				.BiometricAuthDeviceType = Me.BiometricAuthDeviceType
			End With
			Return copyInstance
		End Function

		''' <summary>
		''' Function for Comparing 2 object value. 
		''' </summary>
		''' <param name="objInfo">Input data for inspection.</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CLoadingOption) As Boolean
			' objInfo must not be Nothing, and neither may any member of this instance. String
			' fields are compared ordinally and case-sensitively, so "on" does not match Com_On.
			With objInfo
				'Information about HDD.
				If Not Me.Hdd.Equals(.Hdd) Then Return False
				'Information about SSD.
				If Not Me.Ssd.Equals(.Ssd) Then Return False
				'Information about memory.
				If Not Me.Memory.Equals(.Memory) Then Return False
				'Information about DUPLEX unit.
				If Not Me.Duplex.Equals(.Duplex) Then Return False
				'Information about ADF.
				If Not Me.Adf.Equals(.Adf) Then Return False
				'List of input unit
				If Not Me.InputUnit.Equals(.InputUnit) Then Return False
				'List of output unit
				If Not Me.OutputUnit.Equals(.OutputUnit) Then Return False
				'Supplemental information about the models implementing MSP V3.0, MSP V3.2 and MSP V4.0
				If Not Me.Kmrds.Equals(.Kmrds) Then Return False
				'User tracking device mounted on the device.
				If Not Me.ExternalTrackManagementDevice.Equals(.ExternalTrackManagementDevice) Then Return False
				'External key counter
				If Not Me.KeyCounter.Equals(.KeyCounter) Then Return False
				'External authentication mechanism
				If Not Me.CardAuthenticationDevice.Equals(.CardAuthenticationDevice) Then Return False
				'External biometric authentication mechanism
				If Not Me.BiometricAuthenticationDevice.Equals(.BiometricAuthenticationDevice) Then Return False
				'Device which is able to load via device webserver.
				If Not Me.LoadableDevice.Equals(.LoadableDevice) Then Return False
				'Information that managed the type of card to be used.
				If Not Me.EnableCardType.Equals(.EnableCardType) Then Return False
				'Authentication devices match to the biometric authentication
				If Not Me.BiometricAuthDeviceType.Equals(.BiometricAuthDeviceType) Then Return False
			End With

			' This is reached only when all fifteen members match.
			Return True
		End Function

		''' <summary>
		''' Check HDD function is available or not
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function IsSupportHddFunction() As Boolean

			' The result is True when an HDD is installed, or when the SSD type is Ssd1G. Any
			' other SSD type with no HDD gives False. The fields are read directly, so both myHdd
			' and mySsd must be non-Nothing.
			Return Me.myHdd.IsInstalled OrElse Me.mySsd.GetSsdType() = CSsd.SsdTypeEnum.Ssd1G
		End Function
	End Class
End Namespace
