' Groups two detail counter lists, one per paper size and one per mode, each created empty by its
' field initializer. Copy and Equals hand the work to the Copy and Equals of the two list types.
' Those list classes decide how deep the copy goes and what counts as equal.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.AdminInfo.Counter.Parameter

Namespace AdminInfo.Counter
	<Xml.Serialization.XmlType(Namespace:="DataObjectV60.Device.AdminInfo.Counter")> _
	Public Class CDetailCounterInfo

		Private myBySizeCounterInfoList As New CBySizeCounterInfoList				' サイズ別カウント リスト
		Private myModeCounterInfoList As New CModeCounterInfoList					' 解像度別カウント リスト

		Public Property BySizeCounterInfoList() As CBySizeCounterInfoList
			Get
				Return Me.myBySizeCounterInfoList
			End Get
			Set(ByVal Value As CBySizeCounterInfoList)
				Me.myBySizeCounterInfoList = Value
			End Set
		End Property

		Public Property ModeCounterInfoList() As CModeCounterInfoList
			Get
				Return Me.myModeCounterInfoList
			End Get
			Set(ByVal Value As CModeCounterInfoList)
				Me.myModeCounterInfoList = Value
			End Set
		End Property

		Public Sub New()
		End Sub

		''' <summary>
		''' Each list is cloned through its own Copy, so the result does not hold the same list
		''' instances as the source.
		''' </summary>
		Public Function Copy() As CDetailCounterInfo

			Dim objCopy As New CDetailCounterInfo()

			With objCopy
				.BySizeCounterInfoList = Me.BySizeCounterInfoList.Copy
				.ModeCounterInfoList = Me.ModeCounterInfoList.Copy
			End With

			Return objCopy

		End Function

		''' <summary>
		''' objInfo must not be Nothing. The by-size list is checked first, and a mismatch there
		''' returns False without looking at the mode list.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CDetailCounterInfo) As Boolean

			With objInfo
				If Me.BySizeCounterInfoList.Equals(.BySizeCounterInfoList) Then
				Else
					Return False
				End If

				If Me.ModeCounterInfoList.Equals(.ModeCounterInfoList) Then
				Else
					Return False
				End If
			End With

			Return True

		End Function

	End Class
End Namespace
