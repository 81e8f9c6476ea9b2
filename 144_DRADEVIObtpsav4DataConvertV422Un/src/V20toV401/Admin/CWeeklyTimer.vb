Imports DataTypeV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataTypeV40101 = DRADEVIO.bt.psa.v4.DataObjectV401

Namespace V20toV401.Admin

''' <summary>
''' Every weekly timer conversion goes to the V4.01 converter with the same arguments, so a change
''' to the V20 to V4.01 mapping belongs there, not here.
''' </summary>
Public Class CWeeklyTimer

	''' <summary>
	''' dest is passed on by reference, so whatever the delegated converter assigns to it reaches
	''' the caller's variable.
	''' </summary>
	Public Shared Function ConvertItem(source As DataTypeV20.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataTypeV40101.Device.AdminSetting.Permanent.CWeeklyTimer) As DataTypeV40101.Device.AdminSetting.Permanent.CWeeklyTimer
        '----------------------------------------------------------
        'Treat as Special Case
        '#8255 Not Support Convert V20 to V4.01 (Text)
        ' as same V40............................
        Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.Admin.CWeeklyTimer.ConvertItem(source, dest)
    End Function

	''' <summary>
	''' Collection in, collection out; there is no dest, so callers must use the returned value.
	''' </summary>
	Public Shared Function ConvertList(source As DataTypeV20.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataTypeV40101.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        '----------------------------------------------------------
        'Treat as Special Case
        '#8255 Not Support Convert V20 to V4.01 (Text)
        ' as same V40............................
        Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.Admin.CWeeklyTimer.ConvertList(source)
    End Function

	''' <summary>
	''' Lunch time and over time are converted apart from the timer item; their signatures must
	''' match the V4.01 converter because the arguments pass straight through.
	''' </summary>
	Public Shared Function ConvertLunchTime(source As DataTypeV20.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataTypeV40101.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataTypeV40101.Device.AdminSetting.Permanent.Parameter.CLunchTime
 
        '----------------------------------------------------------
        'Treat as Special Case
        '#8255 Not Support Convert V20 to V4.01 (Text)
        ' as same V40............................
        Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
    End Function

    Public Shared Function ConvertOverTime(source As DataTypeV20.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataTypeV40101.Device.AdminSetting.Permanent.Parameter.COverTime) As DataTypeV40101.Device.AdminSetting.Permanent.Parameter.COverTime
        '----------------------------------------------------------
        'Treat as Special Case
        '#8255 Not Support Convert V20 to V4.01 (Text)
        ' as same V40............................
        Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
    End Function

End Class

End Namespace
