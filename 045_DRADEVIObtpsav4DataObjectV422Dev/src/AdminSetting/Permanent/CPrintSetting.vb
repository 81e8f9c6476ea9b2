' Groups printer-side settings (general, PCL, PS, TIFF, USB print and driver password objects)
' with a PswcDirectPrint string. Field initializers and the constructor leave every member
' non-Nothing on a new instance, and Copy and Equals rely on that because they call through each
' member. Copy assigns each nested object's Copy result and the string itself. Equals compares
' members in declared order and returns at the first mismatch. IsPswcDirectPrint maps the string
' to a Boolean and is left out of XML.
Namespace AdminSetting.Permanent
	Public Class CPrintSetting
		Private myGeneralSetting As New Parameter.CGeneralSetting '36
		Private myPclSetting As New Parameter.CPclSetting '36
		Private myPsSetting As New Parameter.CPsSetting '36
		Private myTiffSetting As New Parameter.CTiffSetting '36
		Private myUsbPrint As New Parameter.CUsbPrint '36
		''' <summary>
		''' Has no initializer, so it is Nothing until the constructor sets it to "".
		''' </summary>
		Private myPswcDirectPrint As String '36
		''' <summary>
		''' Created in the constructor rather than inline, so both paths are needed for Copy and
		''' Equals to reach it safely.
		''' </summary>
		Private myDriverPasswordSetting As Parameter.CDriverPasswordSetting

		Public Property GeneralSetting() As Parameter.CGeneralSetting
			Get
				Return myGeneralSetting
			End Get
			Set(ByVal Value As Parameter.CGeneralSetting)
				myGeneralSetting = Value
			End Set
		End Property

		Public Property PclSetting() As Parameter.CPclSetting
			Get
				Return myPclSetting
			End Get
			Set(ByVal Value As Parameter.CPclSetting)
				myPclSetting = Value
			End Set
		End Property

		Public Property PsSetting() As Parameter.CPsSetting
			Get
				Return myPsSetting
			End Get
			Set(ByVal Value As Parameter.CPsSetting)
				myPsSetting = Value
			End Set
		End Property

		Public Property TiffSetting() As Parameter.CTiffSetting
			Get
				Return myTiffSetting
			End Get
			Set(ByVal Value As Parameter.CTiffSetting)
				myTiffSetting = Value
			End Set
		End Property

		Public Property UsbPrint() As Parameter.CUsbPrint
			Get
				Return myUsbPrint
			End Get
			Set(ByVal Value As Parameter.CUsbPrint)
				myUsbPrint = Value
			End Set
		End Property

		Public Property PswcDirectPrint() As String
			Get
				Return myPswcDirectPrint
			End Get
			Set(ByVal Value As String)
				myPswcDirectPrint = Value
			End Set
		End Property

		Public Property DriverPasswordSetting() As Parameter.CDriverPasswordSetting
			Get
				Return myDriverPasswordSetting
			End Get
			Set(ByVal Value As Parameter.CDriverPasswordSetting)
				myDriverPasswordSetting = Value
			End Set
		End Property

		Public Sub New()
			PswcDirectPrint = ""
			myDriverPasswordSetting = New Parameter.CDriverPasswordSetting
		End Sub

		Public Function Copy() As CPrintSetting
			Dim objInfo As New CPrintSetting
			With objInfo
				.GeneralSetting = GeneralSetting.Copy
				.PclSetting = PclSetting.Copy
				.PsSetting = PsSetting.Copy
				.TiffSetting = TiffSetting.Copy
				.UsbPrint = UsbPrint.Copy
				.PswcDirectPrint = PswcDirectPrint
				.DriverPasswordSetting = DriverPasswordSetting.Copy
			End With
			Return objInfo
		End Function

		''' <summary>
		''' Each member of this instance and objInfo must be set, or the call on it throws
		''' NullReferenceException. The PswcDirectPrint comparison is case-sensitive.
		''' </summary>
		Public Function Equals(ByVal objInfo As CPrintSetting) As Boolean
			With objInfo
				If Not GeneralSetting.Equals(.GeneralSetting) Then Return False
				If Not PclSetting.Equals(.PclSetting) Then Return False
				If Not PsSetting.Equals(.PsSetting) Then Return False
				If Not TiffSetting.Equals(.TiffSetting) Then Return False
				If Not UsbPrint.Equals(.UsbPrint) Then Return False
				If Not PswcDirectPrint.Equals(.PswcDirectPrint) Then Return False
				If Not DriverPasswordSetting.Equals(.DriverPasswordSetting) Then Return False
			End With
			Return True
		End Function

		'V3L31-286 Add private variable as bool
		<Xml.Serialization.XmlIgnore()> _
		Public Property IsPswcDirectPrint() As Boolean
			Get
				' Only the exact text "Off" reads as False. The constructor's "" and any other
				' text, such as "off", read as True. The setter writes only "On" or "Off".
				If myPswcDirectPrint = "Off" Then
					Return False
				Else
					Return True
				End If
			End Get
			Set(ByVal value As Boolean)
				If value = True Then
					myPswcDirectPrint = "On"
				Else
					myPswcDirectPrint = "Off"
				End If
			End Set
		End Property

	End Class
End Namespace
