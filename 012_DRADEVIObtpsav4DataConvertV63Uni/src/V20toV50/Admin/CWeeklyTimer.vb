' Converts v2 plugin weekly timer settings, their setting collections, and lunch-time and overtime
' parameters to V50 data objects. Each method nests the V20-to-V23 and V23-to-V30 converters with
' Nothing targets to get a V30 working object. It then passes that object with the caller's dest
' to the V30-to-V50 converter under DataConvertV63. ConvertList, which has no destination, chains
' all three stages' return values directly.
Imports Plugin = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23

Namespace V20toV50.Admin

    Public Class CWeeklyTimer
        Public Sub New()

        End Sub

        Public Shared Function ConvertItem(ByVal source As Plugin.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer

            Dim workV30 As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Evaluation runs inside out: the V23 result of the inner call becomes the source of
            ' the V23-to-V30 call, and only its V30 result is kept in workV30.
            workV30 = DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing)
            Return DataConvertV63.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertItem(workV30, dest)

        End Function

        Public Shared Function ConvertList(ByVal source As Plugin.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' No caller-supplied target is used at any stage, so the caller always receives the
            ' object returned by the final V30-to-V50 ConvertList.
            Return DataConvertV63.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertList(DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)))
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As Plugin.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Dim workV30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Nothing is adjusted between stages, so lunch-time values reach V50 exactly as the
            ' three converters produce them.
            workV30 = DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing)
            Return DataConvertV63.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertLunchTime(workV30, dest)


        End Function


        Public Shared Function ConvertOverTime(ByVal source As Plugin.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime

            Dim workV30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime

            workV30 = DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing)
            Return DataConvertV63.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertOverTime(workV30, dest)


        End Function



    End Class
End Namespace
