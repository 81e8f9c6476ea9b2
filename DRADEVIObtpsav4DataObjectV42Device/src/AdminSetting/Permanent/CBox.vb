' Wraps the USB list settings; Copy hands the list to its own Copy method, and the Equals overload
' compares only that list.
Namespace AdminSetting.Permanent
	Public Class CBox
		Private myUsbList As New Parameter.CUsbList

		Public Property UsbList() As Parameter.CUsbList
			Get
				Return myUsbList
			End Get
			Set(ByVal value As Parameter.CUsbList)
				myUsbList = value
			End Set
		End Property

		Public Sub New()
		End Sub

		Public Function Copy() As CBox
			Dim objBox As New CBox()

			With objBox

				' UsbList must be non-Nothing here, since Copy is called on it.
				.UsbList = Me.UsbList.Copy

			End With

			Return objBox
		End Function

		Public Overloads Function Equals(ByVal objInfo As CBox) As Boolean

			With objInfo
				If UsbList.Equals(.UsbList) = False Then
					Return False
				End If
			End With
			Return True

		End Function

	End Class
End Namespace
