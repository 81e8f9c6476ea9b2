' Converts weekly timer settings, their setting collection, and lunch and overtime parameters from
' the V53 model to V23 in two stages, V53 to V30 then V30 to V23. The item methods create the V23
' destination themselves when the caller passes Nothing, before the final stage runs. Because dest
' is ByRef, the caller's variable then refers to that new object, which is also returned.
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports BaseConvV30toV23 = DRADEVIO.bt.psa.v3.DataConvertV30

Namespace V53toV23.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' convert item CWeeklyTimer to meet with DB
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The V30 conversion runs before dest is checked, so if it throws, the caller's dest
            ' is left untouched.
            Dim tmpV30 As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = V53toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            ' Creating dest here means the final stage always receives an object. Because dest is
            ' ByRef, a caller passing a Nothing variable gets it set to the new timer.
            If dest Is Nothing Then dest = New DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            Return BaseConvV30toV23.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(tmpV30, dest)
        End Function

        ''' <summary>
        ''' The collection method has no destination and no Nothing check. The result is whatever
        ''' the V30-to-V23 converter returns.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim tmpV30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = V53toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
            Return BaseConvV30toV23.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(tmpV30)
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim tmpV30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = V53toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            ' This uses the same pattern as the weekly timer: a Nothing dest is replaced by a new
            ' lunch time object, which the caller sees through ByRef.
            If dest Is Nothing Then dest = New DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Return BaseConvV30toV23.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(tmpV30, dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim tmpV30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = V53toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            ' Overtime follows the same create-if-Nothing rule, and the check happens after the
            ' V30 conversion.
            If dest Is Nothing Then dest = New DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            Return BaseConvV30toV23.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(tmpV30, dest)
        End Function


    End Class
End Namespace
