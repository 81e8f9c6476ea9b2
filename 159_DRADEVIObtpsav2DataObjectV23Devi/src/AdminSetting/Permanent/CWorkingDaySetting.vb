' Holds the working-day setting for one year and month, both kept as strings, plus a working-day
' setting collection. Copy passes the strings across and copies the collection through its own
' Copy; Equals compares the year, then the month, then the collection.
#Region " Import Namespace "

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter

#End Region


Namespace AdminSetting.Permanent

	<XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent")> _
	Public Class CWorkingDaySetting

		''' <summary>
		''' Year and Month are free text with no range check. They start empty, so two fresh
		''' instances are equal on these fields.
		''' </summary>
		Private myYear As String = ""
		Private myMonth As String = ""
		Private myWorkingDaySettingList As CWorkingDaySettingCollection = New CWorkingDaySettingCollection


		Public Property Year() As String
			Get
				Return myYear
			End Get
			Set(ByVal Value As String)

				myYear = Value
			End Set
		End Property

		Public Property Month() As String
			Get
				Return myMonth
			End Get
			Set(ByVal Value As String)

				myMonth = Value
			End Set
		End Property

		Public Property WorkingDaySettingList() As CWorkingDaySettingCollection
			Get
				Return myWorkingDaySettingList
			End Get
			Set(ByVal Value As CWorkingDaySettingCollection)

				myWorkingDaySettingList = Value
			End Set
		End Property


		Public Function Copy() As CWorkingDaySetting

			Dim objCopy, objTemp As CWorkingDaySetting
			objCopy = New CWorkingDaySetting
			objTemp = objCopy
			With objTemp

				.Year = Year
				.Month = Month
				.WorkingDaySettingList = WorkingDaySettingList.Copy
			End With
			objTemp = Nothing
			Return objCopy
		End Function

		''' <summary>
		''' The compare is on text, not numbers: Month "3" and "03" are unequal. A null argument
		''' throws NullReferenceException.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CWorkingDaySetting) As Boolean

			Dim objTarget As CWorkingDaySetting = objInfo
			If (Not Me.Year.Equals(objTarget.Year)) Then
				Return (False)

			ElseIf (Not Me.Month.Equals(objTarget.Month)) Then
				Return (False)

			ElseIf (Not Me.WorkingDaySettingList.Equals(objTarget.WorkingDaySettingList)) Then
				Return (False)
			Else
				objTarget = Nothing
				Return (True)
			End If
		End Function
    End Class
    
End Namespace
