' Holds one month of working-day settings as a year string, a month string and a collection of
' per-day entries. It serializes under the namespace named in its XmlType attribute. Copy builds a
' new instance field by field, and Equals compares the same three values in order and stops at the
' first mismatch.
Namespace AdminSetting.Permanent
	''' <summary>
	''' 稼働日設定情報
	''' </summary>
	''' <remarks></remarks>
	<System.Xml.Serialization.XmlTypeAttribute(Namespace := "DataObjectV32.Device.AdminSetting.Permanent")> _
	Public Class CWorkingDaySetting

#Region "Member"
		''' <summary>年</summary>
		Private myYear As String = ""
		''' <summary>月</summary>
		Private myMonth As String = ""
		''' <summary>稼働日設定メニュー</summary>
		Private myWorkingDaySettingList As New Parameter.CWorkingDaySettingCollection
#End Region

#Region "Property"
		''' <summary>年</summary>
		Public Property Year() As String
			Get
				Return Me.myYear
			End Get
			Set(ByVal Value As String)
				Me.myYear = Value
			End Set
		End Property
		''' <summary>月</summary>
		Public Property Month() As String
			Get
				Return Me.myMonth
			End Get
			Set(ByVal Value As String)
				Me.myMonth = Value
			End Set
		End Property
		''' <summary>稼働日設定メニュー</summary>
		Public Property WorkingDaySettingList() As Parameter.CWorkingDaySettingCollection
			Get
				Return Me.myWorkingDaySettingList
			End Get
			Set(ByVal Value As Parameter.CWorkingDaySettingCollection)
				Me.myWorkingDaySettingList = Value
			End Set
		End Property
#End Region

#Region "metod"

		''' <summary>
		''' コピー
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CWorkingDaySetting
			Dim Info As New CWorkingDaySetting
			With Info
				.Year = Me.Year
				.Month = Me.Month
				' Takes the result of the collection's own Copy instead of reusing this instance's
				' reference; how deep that copy goes is decided by the collection class.
				.WorkingDaySettingList = Me.WorkingDaySettingList.Copy
			End With
			Return Info

		End Function

		''' <summary>
		''' 等しいかどうか比較する
		''' </summary>
		''' <param name="objInfo">比較対象オブジェクト</param>
		''' <returns>等しいかどうか</returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CWorkingDaySetting) As Boolean

			' objInfo must not be Nothing, and Year, Month and the list on this instance must be
			' non-Nothing, because each check calls Equals on them directly.
			With objInfo
				If Year.Equals(.Year) = False Then Return False
				If Month.Equals(.Month) = False Then Return False
				' Equality of the list is whatever Equals the collection type provides.
				If WorkingDaySettingList.Equals(.WorkingDaySettingList) = False Then Return False
			End With
			Return True

		End Function

#End Region

	End Class
End Namespace
