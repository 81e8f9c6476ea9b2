' Converts v2 weekly-timer settings and their parameter objects (the timer setting collection,
' lunch time and overtime) to V401 objects. Every method runs the same three stages in order: v2
' to V23, V23 to V30, then V30 to V401, each using the matching CWeeklyTimer converter of that
' stage. A stage accepts only the type the previous stage returned, so the chain can't be
' reordered. Intermediate stages get Nothing as dest, and only the final stage sees the caller's
' dest.
Namespace V20toV401.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' dest is ByRef and is handed to the V30-to-V401 stage unchanged, so a reference assigned
        ''' there reaches the caller as well as being returned. The earlier stages never see it.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim result As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            Dim v30CWeeklyTimer As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            Dim v23CWeeklyTimer As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing

            v23CWeeklyTimer = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            v30CWeeklyTimer = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(v23CWeeklyTimer, Nothing)
            result = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV401.Admin.CWeeklyTimer.ConvertItem(v30CWeeklyTimer, dest)
            Return result
        End Function

        ''' <summary>
        ''' Converts a whole CWeeklyTimerSettingCollection stage by stage rather than item by item.
        ''' There is no dest argument, so the caller receives whatever collection the final stage
        ''' returns.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim v30List As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = Nothing
            Dim v23List As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = Nothing
            Dim v40List As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = Nothing

            v23List = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)
            v30List = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(v23List)
            v40List = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV401.Admin.CWeeklyTimer.ConvertList(v30List)
            Return v40List
        End Function

        ''' <summary>
        ''' Lunch time goes through each stage's parameter-level ConvertLunchTime rather than
        ''' ConvertItem, so it can be converted on its own without a full timer object. dest follows
        ''' the same ByRef rule as ConvertItem.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim result As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            Dim v30CLunchTime As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            Dim v23CLunchTime As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing

            v23CLunchTime = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            v30CLunchTime = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(v23CLunchTime, Nothing)
            result = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV401.Admin.CWeeklyTimer.ConvertLunchTime(v30CLunchTime, dest)
            Return result
        End Function

        ''' <summary>
        ''' Same three-stage chain as ConvertLunchTime, using each stage's ConvertOverTime. The
        ''' result is the object the V30-to-V401 stage returns, with no further change here.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim result As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            Dim v30COverTime As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            Dim v23COverTime As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing

            v23COverTime = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            v30COverTime = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(v23COverTime, Nothing)
            result = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV401.Admin.CWeeklyTimer.ConvertOverTime(v30COverTime, dest)
            Return result
        End Function
    End Class
End Namespace
