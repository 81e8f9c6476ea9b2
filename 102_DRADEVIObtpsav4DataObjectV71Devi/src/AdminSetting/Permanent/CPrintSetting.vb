' Groups the print-related admin settings: general, PCL, PS and TIFF settings, USB print, the
' driver password setting, and a string flag for direct printing through the web connection. The
' Imports lets the Parameter types be named without a prefix. The constructor creates every nested
' object, Copy deep-copies them through their own Copy methods, and Equals compares them member by
' member, returning at the first difference. IsPswcDirectPrint is kept out of XML and maps the
' string flag to a Boolean by its own rule.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
	''' <summary>
	''' No XmlType attribute is applied here, so the XML serializer uses the class name as the type
	''' name.
	''' </summary>
	Public Class CPrintSetting
		''' <summary>一般設定（印刷）(コピー)</summary>
		Private myGeneralSetting As CGeneralSetting
		''' <summary>PCL設定(Copy)</summary>
		Private myPclSetting As CPclSetting
		''' <summary>PS設定(Copy)</summary>
		Private myPsSetting As CPsSetting
		''' <summary>TIFF設定(Copy)</summary>
		Private myTiffSetting As CTiffSetting
		''' <summary>USB印刷設定 （コピー）</summary>
		Private myUsbPrint As CUsbPrint
		''' <summary>DRADEVIO PageScope Web Connection を使った印刷設定</summary>
		Private myPswcDirectPrint As String
		''' <summary>ドライバ/コントロールパネル常時PW設定</summary>
		Private myDriverPasswordSetting As CDriverPasswordSetting

		''' <summary>
		''' 印刷設定(一般設定（印刷）)の取得または設定を行います
		''' </summary>
		Public Property GeneralSetting() As CGeneralSetting
			Get
				Return Me.myGeneralSetting
			End Get
			Set(ByVal Value As CGeneralSetting)
				myGeneralSetting = Value
			End Set
		End Property

		''' <summary>
		''' 印刷設定(PCL設定)の取得または設定を行います
		''' </summary>
		Public Property PclSetting() As CPclSetting
			Get
				Return Me.myPclSetting
			End Get
			Set(ByVal Value As CPclSetting)
				myPclSetting = Value
			End Set
		End Property

		''' <summary>
		''' 印刷設定(PS設定)の取得または設定を行います
		''' </summary>
		Public Property PsSetting() As CPsSetting
			Get
				Return Me.myPsSetting
			End Get
			Set(ByVal Value As CPsSetting)
				myPsSetting = Value
			End Set
		End Property

		''' <summary>
		''' 印刷設定(TIFF設定)の取得または設定を行います
		''' </summary>
		Public Property TiffSetting() As CTiffSetting
			Get
				Return Me.myTiffSetting
			End Get
			Set(ByVal Value As CTiffSetting)
				myTiffSetting = Value
			End Set
		End Property

		''' <summary>
		''' USB印刷設定 （コピー）の取得または設定を行います
		''' </summary>
		Public Property UsbPrint() As CUsbPrint
			Get
				Return Me.myUsbPrint
			End Get
			Set(ByVal Value As CUsbPrint)
				Me.myUsbPrint = Value
			End Set
		End Property


		''' <summary>
		''' DRADEVIO PageScope Web Connection を使った印刷設定 の取得または設定を行います
		''' </summary>
		Public Property PswcDirectPrint() As String
			Get
				Return Me.myPswcDirectPrint
			End Get
			Set(ByVal Value As String)
				Me.myPswcDirectPrint = Value
			End Set

		End Property

		''' <summary>
		''' ドライバ/コントロールパネル常時PW設定の取得または設定を行います
		''' </summary>
		Public Property DriverPasswordSetting() As CDriverPasswordSetting
			Get
				Return Me.myDriverPasswordSetting
			End Get
			Set(value As CDriverPasswordSetting)
				Me.myDriverPasswordSetting = value
			End Set
		End Property

		''' <summary>コンストラクタ</summary>
		Public Sub New()
			Me.myGeneralSetting = New CGeneralSetting()
			Me.myPclSetting = New CPclSetting()
			Me.myPsSetting = New CPsSetting()
			Me.myTiffSetting = New CTiffSetting()
			Me.myUsbPrint = New CUsbPrint()
			' Set through the property rather than the field, which has the same effect. The empty
			' default is neither On nor Off, and IsPswcDirectPrint reads it as True because only
			' the exact value Off gives False.
			Me.PswcDirectPrint = ""
			Me.myDriverPasswordSetting = New CDriverPasswordSetting()
		End Sub

		''' <summary>クローン作成メソッド</summary>
		Public Function Copy() As CPrintSetting
			' The constructor's default members are created first and then replaced one by one.
			Dim objCopy As New CPrintSetting
			objCopy.GeneralSetting = Me.GeneralSetting.Copy()
			objCopy.PclSetting = Me.PclSetting.Copy()
			objCopy.PsSetting = Me.PsSetting.Copy()
			objCopy.TiffSetting = Me.TiffSetting.Copy()
			objCopy.UsbPrint = Me.UsbPrint.Copy()
			objCopy.PswcDirectPrint = Me.PswcDirectPrint
			' Written without parentheses, but VB still calls the Copy method.
			objCopy.DriverPasswordSetting = Me.DriverPasswordSetting.Copy
			Return objCopy
		End Function

		''' <summary>
		''' 同値比較メソッド
		''' </summary>
		''' <param name="objInfo">比較対象</param>
		''' <returns>True：一致　False：不一致</returns>
		Public Function Equals(ByVal objInfo As CPrintSetting) As Boolean
			' objInfo and all members on both sides must be non-Nothing, because each check calls
			' Equals on them directly.
			With objInfo
				If Not (Me.GeneralSetting.Equals(.GeneralSetting)) Then
					Return False
				End If
				If Not (Me.PclSetting.Equals(.PclSetting)) Then
					Return False
				End If
				If Not (Me.PsSetting.Equals(.PsSetting)) Then
					Return False
				End If
				If Not (Me.TiffSetting.Equals(.TiffSetting)) Then
					Return False
				End If
				If Not (Me.UsbPrint.Equals(.UsbPrint)) Then
					Return False
				End If
				' Comparison is ordinal and case-sensitive. An object holding "" and one holding
				' "On" differ here, even though both read IsPswcDirectPrint as True.
				If Not (Me.PswcDirectPrint.Equals(.PswcDirectPrint)) Then
					Return False
				End If
				If Not (Me.DriverPasswordSetting.Equals(.DriverPasswordSetting)) Then
					Return False
				End If
			End With
			Return True
		End Function

		''' <summary>
		''' PageScope Web Connectionを使った印刷設定の取得または設定を行います
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property IsPswcDirectPrint() As Boolean
			Get
				' Only the exact text Off yields False; "", Nothing and On all return True. Unlike
				' the CPower flags, nothing is written back to the field.
				If Me.myPswcDirectPrint = "Off" Then
					Return False
				End If
				Return True
			End Get
			Set(ByVal value As Boolean)
				' The setter stores the literal On or Off, so after any write the field holds one
				' of these two values.
				If value Then
					Me.myPswcDirectPrint = "On"
				Else
					Me.myPswcDirectPrint = "Off"
				End If
			End Set
		End Property
	End Class
End Namespace
