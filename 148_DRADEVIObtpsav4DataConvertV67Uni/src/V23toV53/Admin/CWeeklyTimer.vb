' Converts V23 weekly timer data to V53: the timer, its setting collection, and its lunch-time and
' overtime parameters. Each method first converts to V30 through the v3 library, passing Nothing
' as the V30 destination, then hands that intermediate to the matching V30toV53 method together
' with the caller's dest. An exception from either stage reaches the caller, and no state is kept.
Namespace V23toV53.Admin
Public Class CWeeklyTimer

#Region "変換処理"
    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer _
                                , ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
        '一旦V30に変換する
        Dim tmpsource = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
        ' dest reaches only this second stage; the first stage never sees it.
        Return V30toV53.Admin.CWeeklyTimer.ConvertItem(tmpsource, dest)
    End Function

    ''' <summary>
    ''' List to List
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        '一旦V30に変換する
        Dim tmpsource As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)
        ' The collection has no dest parameter, so the V53 collection is whatever the V30toV53
        ' converter returns.
        Return V30toV53.Admin.CWeeklyTimer.ConvertList(tmpsource)
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                , ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
        '一旦V30に変換する
        Dim tmpsource = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
        ' Lunch time is converted on its own here, apart from ConvertItem, through the same two
        ' stages.
        Return V30toV53.Admin.CWeeklyTimer.ConvertLunchTime(tmpsource, dest)
    End Function

    Public Shared Function ConvertOverTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime _
                                , ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
        '一旦V30に変換する
        Dim tmpsource = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
        Return V30toV53.Admin.CWeeklyTimer.ConvertOverTime(tmpsource, dest)
    End Function

#End Region

End Class
End Namespace
