' Holds the device date and time setting together with the summer-time setting. Copy and Equals
' delegate to each member's own Copy and Equals. Update loads a .NET DateTime into the date/time
' parts as strings and leaves summer time as it was.
Namespace AdminSetting.Permanent
	Public Class CDateTimeSetting
		' ======================================================================================
		' プロパティ定義
		' ======================================================================================
		''' <summary>
		''' 日付／時刻
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property ComDateTime() As New Device.Common.CCommonTime
		''' <summary>
		''' サマータイム
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property SummerTime() As New AdminSetting.Permanent.Parameter.CSummerTime

		' ======================================================================================
		'　コンストラクタ
		' ======================================================================================
		''' <summary>
		''' コンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
			' Nothing
		End Sub

		' ======================================================================================
		'　メソッド
		' ======================================================================================

		''' <summary>
		''' コピー作成
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CDateTimeSetting
			' オブジェクト作成
			Dim cls As New CDateTimeSetting

			' コピー
			cls.ComDateTime = Me.ComDateTime.Copy
			' Summer time is copied through its own Copy, like the date/time part above, so the
			' clone holds objects returned by those Copy calls.
			cls.SummerTime = Me.SummerTime.Copy

			Return cls
		End Function

		''' <summary>
		''' 内容比較
		''' </summary>
		''' <param name="objInfo">比較対象</param>
		''' <returns>同じか：True／異なる：False</returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CDateTimeSetting) As Boolean
			Dim ret As Boolean
			Dim _obj As CDateTimeSetting
			_obj = objInfo

			' objInfo must not be Nothing. Summer time is compared only when the date/time parts
			' already match.
			If (Me.ComDateTime.Equals(_obj.ComDateTime) = False) Then
				ret = False
			ElseIf (Me.SummerTime.Equals(_obj.SummerTime) = False) Then
				ret = False
			Else
				_obj = Nothing
				ret = True
			End If

			Return ret
		End Function

		''' <summary>
		''' システムの日時を更新
		''' </summary>
		''' <param name="_DateTime">更新時刻</param>
		''' <remarks></remarks>
		Public Sub Update(ByVal _DateTime As DateTime)
			' Each part is written with plain Integer.ToString, so there is no zero padding: month
			' 3 becomes "3" and minute 7 becomes "7".
			Me.ComDateTime.Year = _DateTime.Year.ToString
			Me.ComDateTime.Month = _DateTime.Month.ToString
			Me.ComDateTime.Day = _DateTime.Day.ToString
			Me.ComDateTime.Hour = _DateTime.Hour.ToString
			' Seconds are not written, and SummerTime is left unchanged by Update.
			Me.ComDateTime.Minute = _DateTime.Minute.ToString
		End Sub
	End Class
End Namespace
