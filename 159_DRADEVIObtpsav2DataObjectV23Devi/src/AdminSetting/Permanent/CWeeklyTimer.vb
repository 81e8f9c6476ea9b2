' Holds the weekly timer: an enable value stored as text, a collection of weekly timer entries,
' and lunch-time, over-time and permission blocks. Copy builds a new instance from each block's
' Copy; Equals compares the five members in order and stops at the first mismatch. IsEnable gives
' a Boolean view of the same field as Enable and is kept out of XML by XmlIgnore, so only the text
' form is serialized.
#Region " Import Namespace "

Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter

#End Region


Namespace AdminSetting.Permanent

	<XmlType(Namespace:="DataObjectV23.Device.AdminSetting.Permanent")> _
	Public Class CWeeklyTimer

		Private myEnable As String = CStr(False)
		Private myWeeklyTimerSettingList As CWeeklyTimerSettingCollection = New CWeeklyTimerSettingCollection
		Private myLunchTime As CLunchTime = New CLunchTime
		Private myOverTime As COverTime = New COverTime
		Private myPermission As CPermission = New CPermission


		Public Property Enable() As String
			Get
				Return myEnable
			End Get
			Set(ByVal Value As String)

				myEnable = Value
			End Set
		End Property

		Public Property WeeklyTimerSettingList() As CWeeklyTimerSettingCollection
			Get
				Return myWeeklyTimerSettingList
			End Get
			Set(ByVal Value As CWeeklyTimerSettingCollection)

				myWeeklyTimerSettingList = Value
			End Set
		End Property

		Public Property LunchTime() As CLunchTime
			Get
				Return myLunchTime
			End Get
			Set(ByVal Value As CLunchTime)

				myLunchTime = Value
			End Set
		End Property

		Public Property OverTime() As COverTime
			Get
				Return myOverTime
			End Get
			Set(ByVal Value As COverTime)

				myOverTime = Value
			End Set
		End Property

		Public Property Permission() As CPermission
			Get
				Return myPermission
			End Get
			Set(ByVal Value As CPermission)

				myPermission = Value
			End Set
		End Property


		Public Function Copy() As CWeeklyTimer

			Dim objCopy, objTemp As CWeeklyTimer
			objCopy = New CWeeklyTimer
			objTemp = objCopy
			With objTemp

				.Enable = Enable
				.WeeklyTimerSettingList = WeeklyTimerSettingList.Copy
				.LunchTime = LunchTime.Copy
				.OverTime = OverTime.Copy
				.Permission = Permission.Copy
			End With
			objTemp = Nothing
			Return objCopy
		End Function

		''' <summary>
		''' Compares Enable as text, so an instance holding "true" and one holding "True" are
		''' unequal even though IsEnable returns True for both; a null argument throws
		''' NullReferenceException.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CWeeklyTimer) As Boolean

			Dim objTarget As CWeeklyTimer = objInfo
			If (Not Me.Enable.Equals(objTarget.Enable)) Then
				Return (False)

			ElseIf (Not Me.WeeklyTimerSettingList.Equals(objTarget.WeeklyTimerSettingList)) Then
				Return (False)

			ElseIf (Not Me.LunchTime.Equals(objTarget.LunchTime)) Then
				Return (False)

			ElseIf (Not Me.OverTime.Equals(objTarget.OverTime)) Then
				Return (False)

			ElseIf (Not Me.Permission.Equals(objTarget.Permission)) Then
				Return (False)
			Else
				objTarget = Nothing
				Return (True)
			End If
		End Function


		<XmlIgnore()> _
		Public Property IsEnable() As Boolean
			Set(ByVal Value As Boolean)
				myEnable = CStr(Value)
			End Set
			Get
				' CBool accepts "True" or "False" in any case and numeric text; other text, such
				' as an empty Enable, throws InvalidCastException. The setter always writes "True"
				' or "False".
				Return CBool(myEnable)
			End Get
		End Property
    End Class
    
End Namespace
