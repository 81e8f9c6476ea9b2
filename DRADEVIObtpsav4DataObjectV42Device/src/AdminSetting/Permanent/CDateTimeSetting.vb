' Groups a common time value and a summer-time parameter. Copy and Equals hand off to each part's
' own Copy and Equals, and Update writes a Date into the common time.
Namespace AdminSetting.Permanent
	Public Class CDateTimeSetting
		Private myComDateTime As New DataObjectV42.Device.Common.CCommonTime
		Private mySummerTime As New Parameter.CSummerTime

		Public Property ComDateTime() As Device.Common.CCommonTime
			Get
				Return myComDateTime
			End Get
			Set(ByVal Value As Device.Common.CCommonTime)
				myComDateTime = Value

			End Set
		End Property

		Public Property SummerTime() As Parameter.CSummerTime
			Get
				Return mySummerTime
			End Get
			Set(ByVal Value As Parameter.CSummerTime)
				mySummerTime = Value

			End Set
		End Property


		Public Function Copy() As CDateTimeSetting
			Dim objDateTimeSetting As New CDateTimeSetting()

			With objDateTimeSetting

				.ComDateTime = Me.ComDateTime.Copy
				.SummerTime = Me.SummerTime.Copy

			End With

			Return objDateTimeSetting

		End Function

		Public Overloads Function Equals(ByVal objInfo As CDateTimeSetting) As Boolean

			With objInfo

				' objInfo must not be Nothing; the method returns False as soon as one part
				' differs.
				If ComDateTime.Equals(objInfo.ComDateTime) = False Then
					Return False
				End If
				If SummerTime.Equals(objInfo.SummerTime) = False Then

					Return False
				End If


			End With
			Return True

		End Function

		''' <summary>
		''' 共通時間を更新する処理
		''' </summary>
		Public Sub Update(ByVal _DateTime As Date)
			' Writes unpadded text into the existing ComDateTime object in place; for example,
			' month 3 becomes "3" and minute 7 becomes "7". Seconds are not written.
			ComDateTime.Year = _DateTime.Year.ToString
			ComDateTime.Month = _DateTime.Month.ToString
			ComDateTime.Day = _DateTime.Day.ToString
			ComDateTime.Hour = _DateTime.Hour.ToString
			ComDateTime.Minute = _DateTime.Minute.ToString
		End Sub

	End Class
End Namespace
