' Holds AppleTalk settings serialized under the XML type name AppleTalk: an Enable flag kept as a
' string, a printer name and a CZone. Copy duplicates the zone through CZone.Copy, Equals compares
' it through CZone.Equals, and IsEnable converts between the stored string and a Boolean.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
	''' <summary>
	''' 	AppleTalkの情報を持つクラス
	''' </summary>
	<System.Xml.Serialization.XmlType("AppleTalk")> _
	Public Class CAppleTalk
		''' <summary>
		''' Starts as "False" so IsEnable can convert it on a fresh instance; an empty string would
		''' not convert.
		''' </summary>
		Private myEnable As String = "False"
		Private myPrinterName As String = ""
		Private myZone As New CZone

		''' <summary>
		''' AppleTalkの有効/無効が指定される
		''' </summary>
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property
		''' <summary>
		''' プリンタ名が指定される
		''' </summary>
		Public Property PrinterName() As String
			Get
				Return myPrinterName
			End Get
			Set(ByVal Value As String)
				myPrinterName = Value
			End Set
		End Property
		''' <summary>
		''' ゾーン名が指定される
		''' </summary>
		Public Property Zone() As CZone
			Get
				Return myZone
			End Get
			Set(ByVal Value As CZone)
				myZone = Value
			End Set
		End Property

		''' <summary>
		''' コンストラクタ
		''' </summary>
		Public Sub New()
		End Sub

		''' <summary>
		''' この属性を含む親クラスからコピー
		''' </summary>
		Public Function Copy() As CAppleTalk
			Dim objInfo As New CAppleTalk

			With objInfo
				.Enable = Me.Enable
				.PrinterName = Me.PrinterName
				.Zone = Me.Zone.Copy
			End With
			Return objInfo
		End Function

		''' <summary>
		''' このクラスを比較
		''' </summary>
		Public Function Equals(ByVal objInfo As CAppleTalk) As Boolean
			With objInfo
				If Not (Me.Enable.Equals(.Enable)) Then Return False
				If Not (Me.PrinterName.Equals(.PrinterName)) Then Return False
				If Not (Me.Zone.Equals(.Zone)) Then Return False
			End With

			Return True
		End Function

		<System.Xml.Serialization.XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				' Uses Visual Basic string-to-Boolean conversion: "False" gives False, "True"
				' gives True, and a string that is neither a Boolean word nor a number throws
				' InvalidCastException. The setter stores "True" or "False", and XmlIgnore keeps
				' only Enable in the XML.
				Return CType(CType(myEnable, String), Boolean)
			End Get
			Set(ByVal value As Boolean)
				myEnable = CType(value, String)
			End Set
		End Property
	End Class
End Namespace
