' Converts version 2.0 weekly timer data to version 4.0: the timer itself, its setting collection,
' the lunch time and the overtime parameters. No direct route is used; each method chains three
' converters, V2.0 to V2.3, V2.3 to V3.0, then V3.0 to V4.0. Each stage's output feeds the next,
' so the order is fixed by the parameter types, and only the final stage is handed the caller's
' dest.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V20toV40.Admin

    Public Class CWeeklyTimer

        ''' <summary>
        ''' Convert Weekly Timer V20 to V4.0
        ''' </summary>
        ''' <param name="dest">Method support only new item</param>
        Public Shared Function ConvertItem(ByVal source As DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The V2.3 and V3.0 destinations are locals that start as Nothing, so no object from
            ' the caller enters the earlier stages, and they are not read again after the call.
            Dim objDestV23 As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            Dim objDestV30 As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing

            ' The calls run innermost first: V2.0 to V2.3, then V2.3 to V3.0, then V3.0 to V4.0,
            ' and the V4.0 stage's return value becomes the result.
            ConvertItem = UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertItem( _
                            UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem( _
                                DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, objDestV23), objDestV30), dest)
        End Function

        Public Shared Function ConvertList(ByVal source As DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' This takes no destination argument. The three list converters run in the same V2.3,
            ' V3.0, V4.0 order, and the V4.0 collection they build is returned as is.
            ConvertList = UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertList( _
                                UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList( _
                                    DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)))
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim objDestV23 As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            Dim objDestV30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing

            ' This uses the same three-stage chain as ConvertItem, applied to lunch time, with
            ' fresh Nothing intermediates and the caller's dest passed only to the V3.0 to V4.0
            ' stage.
            ConvertLunchTime = UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertLunchTime( _
                            UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime( _
                                DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, objDestV23), objDestV30), dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim objDestV23 As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            Dim objDestV30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing

            ' This uses the same chain again for overtime; a null source simply flows into the
            ' first stage, which decides what it yields.
            ConvertOverTime = UnityToUnity.V30toV40.Admin.CWeeklyTimer.ConvertOverTime( _
                            UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime( _
                                DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, objDestV23), objDestV30), dest)
        End Function

    End Class

End Namespace
