' Holds parallel-port settings as four strings defaulting to empty, serialized under the
' InterfaceSetting XML namespace. Copy makes an independent instance and Equals compares the same
' four fields.
Namespace AdminSetting.InterfaceSetting
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV34.Device.AdminSetting.InterfaceSetting")> _
	Public Class CParallel
		Private myEnable As String = ""
		Private myMode As String = ""
		Private myProductID As String = ""
		Private myTimeOut As String = ""
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property
		Public Property Mode() As String
			Get
				Return myMode
			End Get
			Set(ByVal Value As String)
				myMode = Value
			End Set
		End Property
		Public Property ProductID() As String
			Get
				Return myProductID
			End Get
			Set(ByVal Value As String)
				myProductID = Value
			End Set
		End Property
		Public Property TimeOut() As String
			Get
				Return myTimeOut
			End Get
			Set(ByVal Value As String)
				myTimeOut = Value
			End Set
		End Property
		Public Sub New()

		End Sub
		''' <summary>
		''' Strings are immutable, so assigning them is enough to keep later edits to the original
		''' and the copy apart.
		''' </summary>
		Public Function Copy() As CParallel
			Dim objInfo As New CParallel
			With objInfo
				.Enable = Me.Enable
				.Mode = Me.Mode
				.ProductID = Me.ProductID
				.TimeOut = Me.TimeOut
			End With
			Return objInfo
		End Function
		''' <summary>
		'''   オブジェクトの内容を比較する
		''' </summary>
		Public Function Equals(ByVal objInfo As CParallel) As Boolean
			' Ordinal, case-sensitive comparison that returns at the first mismatch. objInfo must
			' not be Nothing; a Nothing field here throws, while one on objInfo only gives False.
			With objInfo
				If Not (Me.Enable.Equals(.Enable)) Then Return False
				If Not (Me.Mode.Equals(.Mode)) Then Return False
				If Not (Me.ProductID.Equals(.ProductID)) Then Return False
				If Not (Me.TimeOut.Equals(.TimeOut)) Then Return False
			End With
			Return True
		End Function
	End Class
End Namespace
