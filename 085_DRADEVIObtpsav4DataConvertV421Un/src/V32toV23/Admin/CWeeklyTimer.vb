' Converts V3.2 weekly timer settings and their lunch-time, overtime and timer-list parts into
' V2.3 data objects. Each value passes through V32toV30 without a destination, then through
' V30toV23. For the single-object methods, a missing V2.3 destination is created first, so the
' final stage always receives an object. Because dest is ByRef, that new object becomes visible in
' the caller's variable as well.
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20
Imports DRADEVIO.bt.psa.v3.DataObjectV32
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV23
Imports DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V32toV30
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace V32toV23.Admin
Public Class CWeeklyTimer
#Region "コンポーネントをコピーする(Object指定)"
	Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer

		Dim V23Value As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = V32toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
		' Creating the target here means the final stage never gets Nothing. A caller that passed
		' Nothing ends up holding the new object through the ByRef parameter.
		If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
		Return V30toV23.Admin.CWeeklyTimer.ConvertItem(V23Value, dest)
	End Function

	''' <summary>
	''' コレクション型で返す
	''' </summary>
	''' <param name="sourceList">変換前</param>
	''' <returns>変換後</returns>
	''' <remarks></remarks>
	Public Overloads Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' The list version takes no destination. It returns the collection built by the V30toV23
        ' stage from the V3.0 intermediate collection.
        Dim V23Value As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = V32toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
		Return V30toV23.Admin.CWeeklyTimer.ConvertList(V23Value)
	End Function

	Public Overloads Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
		Dim V23Value As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = V32toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
		' Same guard as in ConvertItem, so a caller passing Nothing receives a new lunch-time
		' object.
		If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
		Return V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(V23Value, dest)
	End Function

	Public Overloads Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
		Dim V23Value As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = V32toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
		' The overtime object gets the same create-if-missing guard before the final stage.
		If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
		Return V30toV23.Admin.CWeeklyTimer.ConvertOverTime(V23Value, dest)
	End Function
#End Region

End Class
End Namespace
