' Holds WEP settings as two strings plus a CKeyList that starts empty on a new instance, so Copy
' and Equals can reach it. Copy clones the key list entry by entry, and Equals hands the list
' comparison to CKeyList.Equals.
Namespace AdminSetting.InterfaceSetting
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV34.Device.AdminSetting.InterfaceSetting")> _
	Public Class CWep
		Private myEnable As String = ""
		Private myUseKey As String = ""
		Private myKeyList As New CKeyList

		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)
				myEnable = Value
			End Set
		End Property
		Public Property UseKey() As String
			Get
				Return myUseKey
			End Get
			Set(ByVal Value As String)
				myUseKey = Value
			End Set
		End Property
		Public Property KeyList() As CKeyList
			Get
				Return myKeyList
			End Get
			Set(ByVal Value As CKeyList)
				myKeyList = Value
			End Set
		End Property
		Public Sub New()

		End Sub
		Public Function Copy() As CWep
			Dim objInfo As New CWep
			With objInfo
				.Enable = Me.Enable
				.UseKey = Me.UseKey
				.KeyList = Me.KeyList.Copy
			End With
			Return objInfo
		End Function
		''' <summary>
		'''   オブジェクトの内容を比較する
		''' </summary>
		Public Function Equals(ByVal objInfo As CWep) As Boolean
			With objInfo
				If Not (Me.Enable.Equals(.Enable)) Then Return False
				If Not (Me.UseKey.Equals(.UseKey)) Then Return False
				' If objInfo's KeyList is Nothing this returns False instead of throwing, because
				' CKeyList.Equals checks for Nothing first. Key order counts.
				If Not (Me.KeyList.Equals(.KeyList)) Then Return False
			End With
			Return True
		End Function
	End Class
End Namespace
