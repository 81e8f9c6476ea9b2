' Converts V74 weekly timer settings, their setting lists, and the lunch time and overtime
' parameters into V20 objects. Each method runs the value through the V74-to-V30 and V30-to-V23
' converters, with Nothing as the intermediate destinations, and then passes the V23 result to the
' shared V23-to-V20 converter. The item, lunch time and overtime methods also make sure a V20
' destination object exists before that last call. The list method only nests the three stages.
Imports V20Device = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent
Imports V20Param = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter
Imports V23Device = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports V23Param = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter

Imports V30Device = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports V30Param = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter

Imports V74Device = DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent
Imports V74Param = DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter

Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23

Namespace V74toV20.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' V74 to V20 WeeklyTimer
        ''' </summary>
        ''' <param name="source">V74DevicePermanentWeeklyTimer</param>
        ''' <param name="dest">V20DevicePermanentWeeklyTimer</param>
        ''' <returns>V20DevicePermanentWeeklyTimerorError</returns>
        Public Overloads Shared Function ConvertItem(ByVal source As V74Device.CWeeklyTimer, ByRef dest As V20Device.CWeeklyTimer) As V20Device.CWeeklyTimer

            ' The V23 value is held in a variable so that dest can be prepared before the final
            ' stage runs. The two intermediate objects are not kept.
            Dim v23Data As V23Device.CWeeklyTimer = V30toV23.Admin.CWeeklyTimer.ConvertItem(V74toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing)
            ' Because dest is ByRef, the caller's variable refers to the new object after this
            ' call. A dest that already exists is passed on unchanged to the final stage.
            If dest Is Nothing Then
                dest = New V20Device.CWeeklyTimer
            End If
            Return DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(v23Data, dest)

        End Function

        ''' <summary>
        ''' V74 to V20 WeeklyTimerList
        ''' </summary>
        ''' <param name="sourceList">V74DevicePermanentParameterWeeklyTimerSettingList</param>
        ''' <returns>V20DevicePermanentParameterWeeklyTimerSettingList</returns>
        Public Overloads Shared Function ConvertList(ByVal sourceList As V74Param.CWeeklyTimerSettingCollection) As V20Param.CWeeklyTimerSettingCollection


            ' No destination collection is involved. The V20 collection returned is whatever the
            ' last list stage produces.
            Return DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList _
                (V30toV23.Admin.CWeeklyTimer.ConvertList _
                 (V74toV30.Admin.CWeeklyTimer.ConvertList(sourceList)))

        End Function

        ''' <summary>
        ''' V74 to V20 LunchTime
        ''' </summary>
        ''' <param name="source">V74DevicePermanentParameterLunchTime</param>
        ''' <param name="dest">V20DevicePermanentParameterLunchTime</param>
        ''' <returns>V20DevicePermanentParameterLunchTime or Error</returns>
        Public Overloads Shared Function ConvertLunchTime(ByVal source As V74Param.CLunchTime, ByRef dest As V20Param.CLunchTime) As V20Param.CLunchTime

            Dim v23Data As V23Param.CLunchTime = V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(V74toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing)
            ' Uses the same guard as ConvertItem: a missing V20 lunch time object is created here,
            ' so the final stage always receives one.
            If dest Is Nothing Then
                dest = New V20Param.CLunchTime
            End If
            Return DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(v23Data, dest)

        End Function

        ''' <summary>
        ''' V74 to V20 OverTime
        ''' </summary>
        ''' <param name="source">V74DevicePermanentParameterOverTime</param>
        ''' <param name="dest">V20DevicePermanentParameterOverTime</param>
        ''' <returns>V20DevicePermanentParameterOverTime or Error</returns>
        Public Overloads Shared Function ConvertOverTime(ByVal source As V74Param.COverTime, ByRef dest As V20Param.COverTime) As V20Param.COverTime

            Dim v23Data As V23Param.COverTime = V30toV23.Admin.CWeeklyTimer.ConvertOverTime(V74toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing)
            ' Likewise creates the V20 overtime object when the caller passes Nothing, and the
            ' ByRef parameter hands it back to the caller.
            If dest Is Nothing Then
                dest = New V20Param.COverTime
            End If
            Return DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(v23Data, dest)

        End Function

    End Class
End Namespace
