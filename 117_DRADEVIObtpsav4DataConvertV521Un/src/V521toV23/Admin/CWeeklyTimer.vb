' Converts weekly-timer settings, their collection, and the lunch-time and overtime parameters
' from V521 to V23 by chaining two converters: V521toV30 builds a V30 intermediate, then V30toV23
' maps it into the V23 type. The caller's ByRef dest is used only in the second stage. The
' single-item methods first replace a Nothing dest with a fresh V23 instance, so a caller passing
' Nothing gets a new object written back into its variable. The list method takes no dest and
' returns whatever the second stage builds.
Namespace V521toV23.Admin
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As DataObjectV521.Device.AdminSetting.Permanent.CWeeklyTimer _
                                           , ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Because the V30 target starts at Nothing, the first stage has no object to fill, and
            ' the intermediate is taken from its return value.
            Dim wdestV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            Dim wtmpV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = V521toV30.Admin.CWeeklyTimer.ConvertItem(source, wdestV30)

            ' Creating dest here, before the second stage, means the caller's ByRef variable is
            ' set even when it came in as Nothing.
            If dest Is Nothing Then
                dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If

            Return (v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(wtmpV30, dest))
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The whole V521 collection is converted to V30 before any V23 item exists.
            Dim wColV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = V521toV30.Admin.CWeeklyTimer.ConvertList(sourceList)

            Return (v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(wColV30))
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV521.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                                , ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Dim wdestV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            Dim wtmpV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = V521toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, wdestV30)

            ' This is the same Nothing guard as in ConvertItem, applied to the lunch-time
            ' parameter.
            If dest Is Nothing Then
                dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            End If

            Return (v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(wtmpV30, dest))
        End Function

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV521.Device.AdminSetting.Permanent.Parameter.COverTime _
                                               , ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime

            Dim wdestV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            Dim wtmpV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = V521toV30.Admin.CWeeklyTimer.ConvertOverTime(source, wdestV30)

            If dest Is Nothing Then
                dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If

            Return (v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(wtmpV30, dest))
        End Function

    End Class
End Namespace
