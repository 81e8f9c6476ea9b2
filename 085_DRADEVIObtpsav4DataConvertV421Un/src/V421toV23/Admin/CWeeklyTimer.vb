' Converts version 4.21 weekly timer settings into version 2.3 by going through version 3.0. This
' covers the whole timer, its setting list, and the lunch-time and overtime parameters. Unlike
' most converters in this document, the item-level methods here create the caller's destination
' when it is Nothing, before the last step runs. Because dest is ByRef, that newly created object
' replaces the caller's Nothing.
Namespace V421toV23.Admin
    ''' <summary>
    '''  Weekly setting information class.(Version 4.21 convert to version 2.3)
    ''' </summary>
    Public Class CWeeklyTimer

        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) _
                As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer

            Dim tmpSource As v4.DataObjectV421.Device.AdminSetting.Permanent.CWeeklyTimer = source
            Dim tmpDtmp As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            Dim tmpSource2 As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = v4.DataConvertV421.UnityToUnity.V421toV30.Admin.CWeeklyTimer.ConvertItem(tmpSource, tmpDtmp)
            ' This runs after the 4.21-to-3.0 step and before the 3.0-to-2.3 step, so the final
            ' converter always receives an existing object. For example, a caller passing a
            ' Nothing variable ends up with that variable pointing at the new 2.3 CWeeklyTimer.
            If dest Is Nothing Then
                dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(tmpSource2, dest)
        End Function

        ''' <summary>
        ''' Converts the timer setting list by chaining two list converters. No destination is
        ''' involved, so the returned collection is whatever the 3.0-to-2.3 ConvertList builds.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal sourceList As v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The local holds the intermediate version 3.0 collection produced from sourceList,
            ' which the next step turns into 2.3.
            Dim V23 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = _
                v4.DataConvertV421.UnityToUnity.V421toV30.Admin.CWeeklyTimer.ConvertList(sourceList)

            Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(V23)
        End Function




        Public Shared Function ConvertLunchTime(ByVal source As v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
       As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim tmpSource As v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.CLunchTime = source
            Dim tmpDtmp As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            Dim tmpSource2 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = v4.DataConvertV421.UnityToUnity.V421toV30.Admin.CWeeklyTimer.ConvertLunchTime(tmpSource, tmpDtmp)
            ' As with the whole timer, a Nothing dest is replaced with a new 2.3 CLunchTime before
            ' the final step. Because dest is ByRef, the caller's variable keeps that object.
            If dest Is Nothing Then
                dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(tmpSource2, dest)

        End Function

        ''' <summary>
        ''' Overtime settings follow the lunch-time pattern: first 4.21 to 3.0, then a new 2.3
        ''' COverTime is created if dest is Nothing, and finally 3.0 to 2.3.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) _
              As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim tmpSource As v4.DataObjectV421.Device.AdminSetting.Permanent.Parameter.COverTime = source
            Dim tmpDtmp As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            Dim tmpSource2 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = v4.DataConvertV421.UnityToUnity.V421toV30.Admin.CWeeklyTimer.ConvertOverTime(tmpSource, tmpDtmp)
            If dest Is Nothing Then
                dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(tmpSource2, dest)
        End Function

    End Class
End Namespace
