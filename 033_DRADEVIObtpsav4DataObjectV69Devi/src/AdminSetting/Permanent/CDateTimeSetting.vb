' Holds the permanent date-time setting and the summer-time setting as two nested objects. Copy
' and Equals delegate to the members' own Copy and Equals. Update writes a DateTime into the
' existing date-time object and leaves summer time untouched.
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common

Namespace AdminSetting.Permanent
	''' <summary>
	''' Permanent
	''' </summary>
	Public Class CDateTimeSetting
		''' <summary>日付時間設定</summary>		
		Private myComDateTime As New CCommonTime
		''' <summary>サマータイム設定</summary>		
		Private mySummerTime As New CSummerTime

		''' <summary>日付時間設定</summary>
		Public Property ComDateTime() As CCommonTime
			Get
				Return myComDateTime
			End Get
			Set(ByVal value As CCommonTime)
				myComDateTime = value
			End Set
		End Property
		''' <summary>サマータイム設定</summary>
		Public Property SummerTime() As CSummerTime
			Get
				Return mySummerTime
			End Get
			Set(ByVal value As CSummerTime)
				mySummerTime = value
			End Set
		End Property

		''' <summary>
		''' プロパティのコピー
		''' </summary>
		Public Function Copy() As CDateTimeSetting
			Dim wCP As New CDateTimeSetting
			With wCP
				.ComDateTime = Me.ComDateTime.Copy
				.SummerTime = Me.SummerTime.Copy
			End With

			Return wCP
		End Function
		''' <summary>
		''' プロパティの比較
		''' </summary>
		Public Function Equals(ByVal objInfo As CDateTimeSetting) As Boolean
			With objInfo
				' Returns False at the first differing member. objInfo must not be Nothing.
				If Not Me.ComDateTime.Equals(.ComDateTime) = True Then
					Return False
				End If
				If Not Me.SummerTime.Equals(.SummerTime) = True Then
					Return False
				End If
			End With
			Return True
		End Function
		''' <summary>
		''' Update
		''' </summary>
		Public Sub Update(ByVal _DateTime As DateTime)
			' Each part is written as plain integer text with no zero padding, so month 3 and
			' minute 7 become "3" and "7". Seconds are not stored. The values change on the
			' existing ComDateTime object, so anyone holding a reference to it sees them.
			Me.ComDateTime.Year = _DateTime.Year.ToString
			Me.ComDateTime.Month = _DateTime.Month.ToString
			Me.ComDateTime.Day = _DateTime.Day.ToString
			Me.ComDateTime.Hour = _DateTime.Hour.ToString
			Me.ComDateTime.Minute = _DateTime.Minute.ToString
			Return
		End Sub
	End Class
End Namespace
