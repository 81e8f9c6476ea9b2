' Converts a V50 weekly timer setting to V30. ConvertItem creates the destination when given
' Nothing, copies the top-level flag and installs a setting list rebuilt by ConvertList. It then
' refreshes lunch time and overtime through dedicated helpers and copies the fax and PC print
' permissions. The helpers reuse the object passed to them and make a new one only for Nothing,
' returning it in both cases. On an existing destination, lunch time and overtime objects are
' updated in place, while the setting list is always replaced by a new collection.
Namespace V50toV30.Admin
Public Class CWeeklyTimer

	Public Shared Function ConvertItem(ByVal source as bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest as bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
        
        If DirectCast(dest, Object) Is Nothing Then 
			dest = New bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer()
		End If		
		With dest

		.IsEnable = source.IsEnable

		' Both paths store a new collection on the destination, so an earlier setting list is not
		' merged with the converted one.
		If source.WeeklyTimerSettingList.Count = 0 Then
		.WeeklyTimerSettingList = new bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
		Else
		.WeeklyTimerSettingList = ConvertList(source.WeeklyTimerSettingList)
		End If	

		' The existing LunchTime of dest is passed in so it is reused. A Nothing value is replaced
		' by the helper's new object through this assignment.
		.LunchTime = ConvertLunchTime(source.LunchTime, .LunchTime)

		.OverTime = ConvertOverTime(source.OverTime, .OverTime)

		'Permission
		With .Permission
		.FaxPrint = source.Permission.FaxPrint
		.PcPrint = source.Permission.PcPrint
		End With
	

	End With
	
	Return dest
    End Function


	Public Shared Function ConvertList(ByVal sourceList As bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim tmpInteger As Integer = 0
        Dim tmpCWeeklyTimerSettingCollection As New bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection()
    Dim tmpWeeklyTimer As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting
    ' The loop adds one new V30 setting per source entry, in source order. Four entries give
    ' settings 0 to 3, and zero entries give 0 To -1 and an empty collection.
    For tmpInteger = 0 To CInt(sourceList.Count - 1)
        tmpWeeklyTimer = New bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSetting()
        With tmpWeeklyTimer
		.IsEnable = sourceList(tmpInteger).IsEnable

		.Week = sourceList(tmpInteger).Week

		' The on time and off time are filled field by field inside the new setting rather than
		' replaced.
		With .OnTime
		.Enable = sourceList(tmpInteger).OnTime.Enable
		.GmtDirection = sourceList(tmpInteger).OnTime.GmtDirection
		.Hour = sourceList(tmpInteger).OnTime.Hour
		.Minute = sourceList(tmpInteger).OnTime.Minute
		End With

		With .OffTime
		.Enable = sourceList(tmpInteger).OffTime.Enable
		.GmtDirection = sourceList(tmpInteger).OffTime.GmtDirection
		.Hour = sourceList(tmpInteger).OffTime.Hour
		.Minute = sourceList(tmpInteger).OffTime.Minute
		End With

	End With

	tmpCWeeklyTimerSettingCollection.Add(tmpWeeklyTimer)
Next
Return tmpCWeeklyTimerSettingCollection
    End Function

	Public Shared Function ConvertLunchTime(ByVal source as bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest as bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
        
        If DirectCast(dest, Object) Is Nothing Then 
			dest = New bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime()
		End If		
		With dest

		.IsEnable = source.IsEnable

		With .OnTime
		.Enable = source.OnTime.Enable
		.GmtDirection = source.OnTime.GmtDirection
		.Hour = source.OnTime.Hour
		.Minute = source.OnTime.Minute
		End With

		With .OffTime
		.Enable = source.OffTime.Enable
		.GmtDirection = source.OffTime.GmtDirection
		.Hour = source.OffTime.Hour
		.Minute = source.OffTime.Minute
		End With

	End With
	
	Return dest
    End Function


	Public Shared Function ConvertOverTime(ByVal source as bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest as bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
        
        If DirectCast(dest, Object) Is Nothing Then 
			dest = New bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime()
		End If		
		With dest

		.IsEnable = source.IsEnable

		' The password is copied as it is; IsPasswordEnable below carries whether it is in effect.
		.Password = source.Password

		.IsPasswordEnable = source.IsPasswordEnable

	End With
	
	Return dest
    End Function


End Class
End Namespace
