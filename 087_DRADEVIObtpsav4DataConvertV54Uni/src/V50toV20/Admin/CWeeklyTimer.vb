' Converts V50 weekly timer settings down to V20 objects by chaining three existing one-step
' converters: V50 to V30, V30 to V23, and V23 to V20. Each middle step receives Nothing as dest,
' so the intermediate objects are new and discarded. Only the final step receives the caller's
' dest.
Namespace V50toV20.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim vwt23 As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = V30toV23.Admin.CWeeklyTimer.ConvertItem(V50toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing)
            ' Creates the V20 object before the last step, so the V23toV20 converter always
            ' receives an object. Because dest is ByRef, the caller's variable also gets this new
            ' object.
            If (dest Is Nothing) Then
                dest = New v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(vwt23, dest)
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Converts the list through the same three steps. No dest is involved, so every
            ' returned collection is whatever the last step builds.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(V30toV23.Admin.CWeeklyTimer.ConvertList(V50toV30.Admin.CWeeklyTimer.ConvertList(sourceList)))
        End Function

        ''' <summary>
        ''' Works like ConvertItem for the lunch time part alone, with the same three steps and the
        ''' same creation of dest when Nothing.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim vlnt23 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(V50toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing)
            If (dest Is Nothing) Then
                dest = New v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            End If
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(vlnt23, dest)
        End Function

        ''' <summary>
        ''' Works like ConvertLunchTime for the overtime part.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim vovt23 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = V30toV23.Admin.CWeeklyTimer.ConvertOverTime(V50toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing)
            If (dest Is Nothing) Then
                dest = New v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(vovt23, dest)
        End Function

    End Class
End Namespace
