' Groups the print-related admin settings as an XML-serializable object, with one nested Parameter
' object per area plus one password-skip string. Copy and Equals visit the same seven members, so
' a new member has to be added to both or copies and comparisons will ignore it. IsPswcDirectPrint
' is a Boolean view of the password-skip string and is kept out of XML, so only the string itself
' is serialized.
Imports System.Xml.Serialization
Imports System.Xml.Schema

Namespace AdminSetting.Permanent
	Public Class CPrintSetting
#Region "Property"
		''' <summary>	一般設定 </summary>
		Public Property GeneralSetting() As Parameter.CGeneralSetting
			Get
				Return Me.myGeneralSetting
			End Get
			Set(ByVal Value As Parameter.CGeneralSetting)
				Me.myGeneralSetting = Value
			End Set
		End Property
		Private myGeneralSetting As New Parameter.CGeneralSetting

		''' <summary>	PCL設定 </summary>
		Public Property PclSetting() As Parameter.CPclSetting
			Get
				Return Me.myPclSetting
			End Get
			Set(ByVal Value As Parameter.CPclSetting)
				Me.myPclSetting = Value
			End Set
		End Property
		Private myPclSetting As New Parameter.CPclSetting

		''' <summary>	PS設定 </summary>
		Public Property PsSetting() As Parameter.CPsSetting
			Get
				Return Me.myPsSetting
			End Get
			Set(ByVal Value As Parameter.CPsSetting)
				Me.myPsSetting = Value
			End Set
		End Property
		Private myPsSetting As New Parameter.CPsSetting

		''' <summary>	TIFF設定 </summary>
		Public Property TiffSetting() As Parameter.CTiffSetting
			Get
				Return Me.myTiffSetting
			End Get
			Set(ByVal Value As Parameter.CTiffSetting)
				Me.myTiffSetting = Value
			End Set
		End Property
		Private myTiffSetting As New Parameter.CTiffSetting

		''' <summary>	USB設定 </summary>
		Public Property UsbPrint() As Parameter.CUsbPrint
			Get
				Return Me.myUsbPrint
			End Get
			Set(ByVal Value As Parameter.CUsbPrint)
				Me.myUsbPrint = Value
			End Set
		End Property
		Private myUsbPrint As New Parameter.CUsbPrint

		''' <summary>	パスワードコードによるスキップ </summary>
		Public Property PswcDirectPrint() As String
			Get
				Return Me.myPswcDirectPrint
			End Get
			Set(ByVal Value As String)
				Me.myPswcDirectPrint = Value
			End Set
		End Property
		''' <summary>
		''' Starts as an empty string rather than "On" or "Off"; IsPswcDirectPrint reads this
		''' initial value as True.
		''' </summary>
		Private myPswcDirectPrint As String = ""

		''' <summary>	ドライバーパスワード設定 </summary>
		Public Property DriverPasswordSetting() As Parameter.CDriverPasswordSetting
			Get
				Return Me.myDriverPasswordSetting
			End Get
			Set(ByVal Value As Parameter.CDriverPasswordSetting)
				Me.myDriverPasswordSetting = Value
			End Set
		End Property
		Private myDriverPasswordSetting As New Parameter.CDriverPasswordSetting
#End Region

#Region "コンストラクタ"
		''' <summary>
		''' デフォルトコンストラクタ
		''' </summary>
		Public Sub New()
		End Sub
#End Region

#Region "Copy"
		''' <summary>
		''' コピーメソッド
		''' </summary>
		Public Function Copy() As CPrintSetting
			' Each nested setting is replaced by the result of its own Copy; PswcDirectPrint is a
			' string and is assigned as it is.
			Dim dest As New CPrintSetting
			With dest
				.GeneralSetting = Me.GeneralSetting.Copy
				.PclSetting = Me.PclSetting.Copy
				.PsSetting = Me.PsSetting.Copy
				.TiffSetting = Me.TiffSetting.Copy
				.UsbPrint = Me.UsbPrint.Copy
				.PswcDirectPrint = Me.PswcDirectPrint
				.DriverPasswordSetting = Me.DriverPasswordSetting.Copy()
			End With
			Return dest
		End Function
#End Region

#Region "Equalsメソッド"
		''' <summary>
		''' 値の比較を行う
		''' </summary>
		''' <param name="objInfo">比較対象のオブジェクト</param>
		''' <returns>True:一致、False:不一致</returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CPrintSetting) As Boolean
			' objInfo and every member on Me must be non-Nothing, because each check calls Equals
			' on one of them. PswcDirectPrint is compared ordinally and case-sensitively. The
			' method returns False at the first member that differs.
			With objInfo
				If Me.GeneralSetting.Equals(.GeneralSetting) = False Then Return False
				If Me.PclSetting.Equals(.PclSetting) = False Then Return False
				If Me.PsSetting.Equals(.PsSetting) = False Then Return False
				If Me.TiffSetting.Equals(.TiffSetting) = False Then Return False
				If Me.UsbPrint.Equals(.UsbPrint) = False Then Return False
				If Me.PswcDirectPrint.Equals(.PswcDirectPrint) = False Then Return False
				If Me.DriverPasswordSetting.Equals(.DriverPasswordSetting) = False Then Return False
			End With
			Return True
		End Function
#End Region

#Region "個々のコンポーネント"
		''' <summary>	パスワードコードによるスキップ のフラグ表現 </summary>
		<XmlIgnore()> _
		Public Property IsPswcDirectPrint() As Boolean
			Get
				' Only the exact string "Off" gives False; "", "On", "off" or any other value
				' gives True. Unlike the CPower flags, nothing is written back when this getter is
				' read.
				If myPswcDirectPrint = "Off" Then Return False
				Return True
			End Get
			Set(ByVal Value As Boolean)
				' Writing always stores "On" or "Off", so after any assignment the getter and the
				' string agree.
				If Value = True Then
					myPswcDirectPrint = "On"
				Else
					myPswcDirectPrint = "Off"
				End If
			End Set
		End Property
#End Region
	End Class
End Namespace
