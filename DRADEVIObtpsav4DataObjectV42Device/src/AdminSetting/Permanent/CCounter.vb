' Wraps the size counter setting collection. Copy passes the collection to its own Copy, and the
' Equals overload compares only that collection, so objInfo and the collection on this side must
' both be non-Nothing.
Namespace AdminSetting.Permanent
	Public Class CCounter
		Private mySizeCounterSettingList As New Parameter.CSizeCounterSettingCollection

		Public Property SizeCounterSettingList() As Parameter.CSizeCounterSettingCollection
			Get
				Return mySizeCounterSettingList
			End Get
			Set(ByVal value As Parameter.CSizeCounterSettingCollection)
				mySizeCounterSettingList = value
			End Set
		End Property

		Public Sub New()
		End Sub

		Public Function Copy() As CCounter
			Dim objCounter As New CCounter()

			With objCounter

				.SizeCounterSettingList = Me.SizeCounterSettingList.Copy

			End With

			Return objCounter
		End Function

		Public Overloads Function Equals(ByVal objInfo As CCounter) As Boolean

			With objInfo
				' Which entries count as equal is decided by the collection's own Equals.
				If SizeCounterSettingList.Equals(.SizeCounterSettingList) = False Then
					Return False
				End If

			End With
			Return True

		End Function
	End Class

End Namespace
