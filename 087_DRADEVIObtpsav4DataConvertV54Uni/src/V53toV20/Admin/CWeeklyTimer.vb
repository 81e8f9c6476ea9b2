' Converts weekly timer settings and their lunch time and overtime parameters from the V53 data
' model down to the V2 model by chaining three converters: V53 to V30, V30 to V23, then V23 to
' V20. Each public method runs this pipeline for one type, and the V30 and V23 intermediates are
' held only in locals. The class holds no fields, so its methods can be called in any order. Only
' the last stage is given the caller's destination object.
Imports V53Permanent = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent
Imports V30Permanent = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports V23Permanent = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports V2Device = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V2Permanent = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent

Imports V53AdminParameter = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter
Imports V30AdminParameter = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter
Imports V23AdminParameter = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter

Imports V53ConvertV30 = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V53toV30.Admin
Imports V30ConvertV23 = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV23.Admin
Imports V23ConvertV20 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin

Namespace V53toV20.Admin
Public Class CWeeklyTimer
    '------------------------------------------------------------------------------------------
    ' CWeeklyTimer
    '------------------------------------------------------------------------------------------

    ' ConvertCWeeklyTimer
    Public Shared Function ConvertItem(ByVal source As V53Permanent.CWeeklyTimer, ByRef dest As V2Permanent.CWeeklyTimer) As V2Permanent.CWeeklyTimer

        Dim s2 As V53Permanent.CWeeklyTimer = source
        ' Both intermediate stages receive Nothing as their destination; the caller's dest is
        ' passed only to the final V23-to-V20 stage.
        Dim s3 As V30Permanent.CWeeklyTimer = V53ConvertV30.CWeeklyTimer.ConvertItem(s2, Nothing)
        Dim s4 As V23Permanent.CWeeklyTimer = V30ConvertV23.CWeeklyTimer.ConvertItem(s3, Nothing)

        ' Because dest is ByRef, creating the object here also sets the caller's variable, so the
        ' final stage always receives a non-null object and the caller ends up holding it.
        If dest Is Nothing Then
            dest = New V2Permanent.CWeeklyTimer
        End If
        Return V23ConvertV20.CWeeklyTimer.ConvertItem(s4, dest)

    End Function

    ' ConvertCWeeklyTimerSettingCollection
    Public Shared Function ConvertList(ByVal sourceList As V53AdminParameter.CWeeklyTimerSettingCollection) As V2Permanent.Parameter.CWeeklyTimerSettingCollection

        ' The list is converted in two nested calls, V53 to V30 and then V30 to V23, before the
        ' last stage builds the V2 collection; no destination is supplied at any step.
        Dim s1 As V23AdminParameter.CWeeklyTimerSettingCollection = V30ConvertV23.CWeeklyTimer.ConvertList(V53ConvertV30.CWeeklyTimer.ConvertList(sourceList))
        Return V23ConvertV20.CWeeklyTimer.ConvertList(s1)

    End Function

    ' ConvertCLunchTime
    Public Shared Function ConvertLunchTime(ByVal source As V53AdminParameter.CLunchTime, ByRef dest As V2Permanent.Parameter.CLunchTime) As V2Permanent.Parameter.CLunchTime

        Dim s2 As V53AdminParameter.CLunchTime = source
        ' Lunch time follows the same three-stage chain as ConvertItem, with Nothing as the
        ' destination for both intermediate stages.
        Dim s3 As V30AdminParameter.CLunchTime = V53ConvertV30.CWeeklyTimer.ConvertLunchTime(s2, Nothing)
        Dim s4 As V23AdminParameter.CLunchTime = V30ConvertV23.CWeeklyTimer.ConvertLunchTime(s3, Nothing)

        If dest Is Nothing Then
            dest = New V2Permanent.Parameter.CLunchTime
        End If
        Return V23ConvertV20.CWeeklyTimer.ConvertLunchTime(s4, dest)

    End Function

    ' ConvertCOverTime
    Public Shared Function ConvertOverTime(ByVal source As V53AdminParameter.COverTime, ByRef dest As V2Permanent.Parameter.COverTime) As V2Permanent.Parameter.COverTime

        Dim s2 As V53AdminParameter.COverTime = source
        Dim s3 As V30AdminParameter.COverTime = V53ConvertV30.CWeeklyTimer.ConvertOverTime(s2, Nothing)
        Dim s4 As V23AdminParameter.COverTime = V30ConvertV23.CWeeklyTimer.ConvertOverTime(s3, Nothing)

        ' As in the other item converters, a missing destination is created here before the final
        ' stage runs, and the ByRef parameter hands it back to the caller.
        If dest Is Nothing Then
            dest = New V2Permanent.Parameter.COverTime
        End If
        Return V23ConvertV20.CWeeklyTimer.ConvertOverTime(s4, dest)

    End Function

End Class
End Namespace
