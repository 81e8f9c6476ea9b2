' Stores AppleTalk settings for XML serialization. Enable is kept as the text that gets
' serialized, and IsEnable reads and writes that same field as a Boolean. Copy and Equals carry
' the Zone object along through its own Copy and Equals.
Imports System.Xml.Serialization


Namespace AdminSetting.Network
	
	<XmlType(TypeName:="AppleTalk")>  _
	Public Class CAppleTalk
		
		#Region "=== Constructors ==="
		Public Sub New()
			
		End Sub
		#End Region
		
		#Region "=== Property ==="
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set
				myEnable = Value
			End Set
		End Property
		
		Public Property PrinterName() As String
			Get
				Return myPrinterName
			End Get
			Set
				myPrinterName = Value
			End Set
		End Property
		
		Public Property Zone() As Parameter.CZone
			Get
				Return myZone
			End Get
			Set
				myZone = Value
			End Set
		End Property
		#End Region
		
		#Region "=== Methods ==="
		Public Function Copy() As CAppleTalk
			
			Dim temp As New CAppleTalk
			
			With temp
				.Enable = Enable
				.PrinterName = PrinterName
				.Zone = Zone.Copy
			End With
			
			Return temp
		End Function
		
		Public Function Equals(ByVal objInfo As CAppleTalk) As Boolean
			With objInfo
				If Not Enable.Equals(.Enable) Then
					Return False
				End If
				
				If Not PrinterName.Equals(.PrinterName) Then
					Return False
				End If
				
				If Not Zone.Equals(.Zone) Then
					Return False
				End If
			End With
			
			Return True
		End Function
		#End Region
		
		#Region "=== Members ==="
		''' <summary>
		''' The "False" default gives IsEnable text that CBool can convert on a fresh instance.
		''' </summary>
		Private myEnable As String = "False"
		Private myPrinterName As String = ""
		Private myZone As Parameter.CZone = New Parameter.CZone
		#End Region
		
		#Region "=== Utility ==="
		''' <summary>
		''' XMLへシリアライズする必要がないプロパティは
		''' XmlIgnore属性を付加する
		''' </summary>
		<XmlIgnore()>  _
		Public Property IsEnable() As Boolean
			Get
				' CBool accepts text such as "True" or "False" but throws InvalidCastException on
				' text it cannot convert. The setter stores CStr(Value), which is "True" or
				' "False", so a value written here always reads back.
				Return CBool(myEnable)
			End Get
			Set
				myEnable = CStr(Value)
			End Set
		End Property
		#End Region
		
	End Class
	
End Namespace
