' Holds USB interface settings as three strings, each starting empty. Copy builds an independent
' instance, and Equals compares Enable, Version and TimeOut with ordinal string equality,
' returning at the first difference.
Namespace AdminSetting.InterfaceSetting
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV34.Device.AdminSetting.InterfaceSetting")> _
	Public Class CUSB
		Private myEnable As String = ""
		Private myVersion As String = ""
		Private myTimeOut As String = ""
		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property
		Public Property Version() As String
			Get
				Return myVersion
			End Get
			Set(ByVal Value As String)
				myVersion = Value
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
		Public Function Copy() As CUSB
			Dim objInfo As New CUSB
			With objInfo
				.Enable = Me.Enable
				.Version = Me.Version
				.TimeOut = Me.TimeOut
			End With
			Return objInfo
		End Function
		''' <summary>
		'''   オブジェクトの内容を比較する
		''' </summary>
		Public Function Equals(ByVal objInfo As CUSB) As Boolean
			' objInfo must not be Nothing. A Nothing property on objInfo only yields False, but
			' one on this instance throws on the Equals call.
			With objInfo
				If Not (Me.Enable.Equals(.Enable)) Then Return False
				If Not (Me.Version.Equals(.Version)) Then Return False
				If Not (Me.TimeOut.Equals(.TimeOut)) Then Return False
			End With
			Return True
		End Function
	End Class
End Namespace
