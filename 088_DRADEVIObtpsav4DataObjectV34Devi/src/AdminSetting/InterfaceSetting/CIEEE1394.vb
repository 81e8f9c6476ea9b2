' Serializable placeholder for an interface block that carries no settings: Copy returns a new
' empty instance and Equals returns True without comparing anything.
Namespace AdminSetting.InterfaceSetting
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV34.Device.AdminSetting.InterfaceSetting")> _
	Public Class CIEEE1394
		Public Function Copy() As CIEEE1394
			Dim objInfo As New CIEEE1394
			With objInfo
			End With
			Return objInfo
		End Function
		''' <summary>
		'''   オブジェクトの内容を比較する
		''' </summary>
		Public Function Equals(ByVal objInfo As CIEEE1394) As Boolean
			With objInfo
			End With
			Return True
		End Function
	End Class
End Namespace
