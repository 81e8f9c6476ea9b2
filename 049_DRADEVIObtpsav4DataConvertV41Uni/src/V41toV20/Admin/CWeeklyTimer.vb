' Converts weekly timer settings, their setting lists and the lunch time and overtime parts from
' 4.1 to 2.0 by chaining the 4.1-to-3.0, 3.0-to-2.3 and 2.3-to-2.0 converters. The intermediate
' objects are built by the stages themselves from a Nothing target. Only the last stage receives
' the caller's dest, which the item methods create first when it is Nothing.
Namespace V41toV20.Admin

    Public Class CWeeklyTimer

        '***************************************************************************
        ' データ項目変換
        ' [引数] Sourceのデータ
        ' [戻値] CWeeklyTimerのインスタンス
        '***************************************************************************
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer

            Dim itm0 As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            Dim result0 As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing

            ' Both middle stages are given Nothing, so each one produces a new intermediate timer
            ' from its input.
            itm0 = v4.DataConvertV41.UnityToUnity.V41toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            result0 = v4.DataConvertV41.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(itm0, Nothing)

            ' dest is created here, before the last stage runs. Because dest is ByRef, the
            ' caller's variable also receives the new object that the last stage fills.
            If (dest Is Nothing) Then
                dest = New v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(result0, dest)

        End Function


        Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim itm0 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = Nothing
            Dim result0 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = Nothing

            ' The list conversion takes no target, and the last stage's list is returned as is.
            itm0 = v4.DataConvertV41.UnityToUnity.V41toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
            result0 = v4.DataConvertV41.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(itm0)

            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(result0)

        End Function

        Public Shared Function ConvertLunchTime(ByVal source As v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim itm0 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            Dim result0 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing

            ' Lunch time follows the same pattern: fresh intermediates, then the caller's dest for
            ' the 2.3-to-2.0 step.
            itm0 = v4.DataConvertV41.UnityToUnity.V41toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            result0 = v4.DataConvertV41.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(itm0, Nothing)

            ' A Nothing dest is replaced with a new lunch time object, which is visible to the
            ' caller through ByRef.
            If (dest Is Nothing) Then
                dest = New v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(result0, dest)

        End Function

        Public Shared Function ConvertOverTime(ByVal source As v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim itm0 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            Dim result0 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing

            ' Overtime follows the same three-stage chain with Nothing targets for the middle
            ' stages.
            itm0 = v4.DataConvertV41.UnityToUnity.V41toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            result0 = v4.DataConvertV41.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(itm0, Nothing)

            ' A Nothing dest is replaced with a new overtime object, and that object is returned
            ' after the last stage fills it.
            If (dest Is Nothing) Then
                dest = New v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(result0, dest)

        End Function

    End Class
End Namespace
