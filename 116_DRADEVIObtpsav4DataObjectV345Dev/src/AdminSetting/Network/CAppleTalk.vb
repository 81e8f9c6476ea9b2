' Holds a network service's settings: an enable flag as text, a printer name and a nested zone
' object. Copy and Equals handle the strings directly and delegate the zone to its own Copy and
' Equals. IsEnable is a Boolean view over the same Enable field and is excluded from XML, so only
' the string form is serialized.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
	''' <summary>
	''' AppleTalkクラス
	''' </summary>
	''' <remarks></remarks>
	<System.Xml.Serialization.XmlType(TypeName:="AppleTalk")>
	Public Class CAppleTalk
	
		''' <summary>
		''' Defaults to "False" rather than empty, so IsEnable can convert it on a new instance
		''' without an InvalidCastException.
		''' </summary>
		Private myEnable As String = "False"
		''' <summary>
		''' 有効/無効（{True|False|0|1}）
		''' </summary>
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(Value As String)
				myEnable = value
			End Set
		End Property
		
		Private myPrinterName As String = ""
		''' <summary>
		''' プリンタ名
		''' 0～63文字
		''' </summary>
		Public Property PrinterName() As String
			Get
				Return myPrinterName
			End Get
			Set(Value As String)
				myPrinterName = value
			End Set
		End Property
		
		Private myZone As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.Parameter.CZone()
		''' <summary>
		''' ゾーン
		''' </summary>
		Public Property Zone() As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.Parameter.CZone
			Get
				Return myZone
			End Get
			Set(Value As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.Parameter.CZone)
				myZone = value
			End Set
		End Property

		''' <summary>
		''' デフォルトコンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
			Return
		End Sub

		''' <summary>
		''' インスタンスコピー
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CAppleTalk
			Dim myCopy As New CAppleTalk()
			With myCopy
				.Enable = Me.Enable
				.PrinterName = Me.PrinterName
				.Zone = Me.Zone.Copy()
			End With
			Return myCopy
		End Function
		
		''' <summary>
		''' インスタンス比較
		''' </summary>
		''' <param name="objInfo">比較対象</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CAppleTalk) As Boolean
			With objInfo
				If Not Me.Enable.Equals(.Enable) Then
					Return False
				End If
				If Not Me.PrinterName.Equals(.PrinterName) Then
					Return False
				End If
				If Not Me.Zone.Equals(.Zone) Then
					Return False
				End If
			End With
			Return True
		End Function
		
		''' <summary>
		''' Enableプロパティbool版
		''' </summary>
		''' <value>instance value.</value>
		''' <returns>Value of instance.</returns>
		''' <remarks></remarks>
        <XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Get
				' VB's string-to-Boolean conversion accepts "True" or "False" in any case, as well
				' as numeric text. So "1" gives True and "0" gives False, while an empty or other
				' string throws InvalidCastException.
				Return CType(myEnable, Boolean)
			End Get
			Set(ByVal Value As Boolean)
				' Always writes "True" or "False". After IsEnable = True, an instance whose Enable
				' was "1" no longer equals one that still holds "1", because Equals compares the
				' strings.
				myEnable = CType(Value, String)
			End Set
		End Property
	End Class
End Namespace
