' Wraps a single size-counter setting collection. It copies that collection through the
' collection's own Copy and compares it through the collection's own Equals.
Namespace AdminSetting.Permanent
	<System.Xml.Serialization.XmlType([Namespace]:="DataObjectV30.Device.AdminSetting.Permanent")> _
	Public Class CCounter
		' Field
		Private mySizeCounterSettingList As New Parameter.CSizeCounterSettingCollection

		' Class Property
		Public Property SizeCounterSettingList() As Parameter.CSizeCounterSettingCollection
			Get
				Return mySizeCounterSettingList
			End Get
			Set(ByVal Value As Parameter.CSizeCounterSettingCollection)
				mySizeCounterSettingList = Value
			End Set
		End Property

		' Method
		Public Sub New()

		End Sub

		' Support Function
		Public Function Copy() As CCounter
			Dim cp As CCounter
			cp = New CCounter
			With cp
				.SizeCounterSettingList = Me.SizeCounterSettingList.Copy
			End With
			Copy = cp
		End Function

		Public Overloads Function Equals(ByVal objInfo As CCounter) As Boolean
			With objInfo
				' objInfo must not be Nothing, and equality rests entirely on
				' CSizeCounterSettingCollection.Equals.
				If Me.SizeCounterSettingList.Equals(.SizeCounterSettingList) = False Then
					Return (False)
				End If
			End With
			Return (True)
		End Function
	End Class
End Namespace
