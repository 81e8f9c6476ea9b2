' Converts weekly timer settings from the v2 object model to v3.0, covering the timer itself, its
' list of settings, and its lunch-time and over-time parameters. Each method converts to the
' DataObjectV23 form with the matching V20toV23 method. It then passes that to the V23toV30 method
' of the same name and returns that method's result. The item methods take dest ByRef, while
' ConvertList takes only the source and returns the converted collection.
Namespace V20toV30.Admin
Public Class CWeeklyTimer
    ''' <summary>
    ''' The intermediate starts as Nothing and is taken from the first step's return value, and dest
    ''' goes unchanged to the second step.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
        Dim v23Source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer = source
        Dim v23Target As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
        v23Target = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(v23Source, v23Target)
        Return DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(v23Target, dest)
    End Function

    ''' <summary>
    ''' No destination is supplied here, so the caller's only result is the collection returned by
    ''' the V23toV30 ConvertList.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim _v23Target As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)
        Return DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(_v23Target)
    End Function

    ''' <summary>
    ''' Follows the same two-step path as ConvertItem but uses the ConvertLunchTime methods of both
    ''' steps, so this parameter can be converted without a whole timer.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Dim v23Source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime = source
        Dim v23Target As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
        v23Target = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(v23Source, v23Target)
        Return DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(v23Target, dest)
    End Function

    ''' <summary>
    ''' The V20toV23 ConvertOverTime supplies the intermediate, then the V23toV30 ConvertOverTime
    ''' receives dest ByRef and its result is returned.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
        Dim v23Source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime = source
        Dim v23Target As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
        v23Target = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(v23Source, v23Target)
        Return DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(v23Target, dest)
    End Function

End Class
End Namespace
