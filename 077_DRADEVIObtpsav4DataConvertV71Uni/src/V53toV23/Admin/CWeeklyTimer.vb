' Converts weekly-timer settings from V53 to V23, including the daily settings list, lunch-time
' settings and overtime settings. Each value is first converted to V30 and then to V23. Unlike the
' other two-stage wrappers, the single-object methods here create the V23 destination themselves
' when the caller passes Nothing. Because dest is ByRef, the caller's variable receives that new
' object.
Namespace V53toV23.Admin

    ''' <summary>
    ''' [Permanentアーカイブ]-[Weekly Timer]データクラス 変換
    ''' </summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' [Permanentアーカイブ]-[Weekly Timer]データクラス 変換
        ''' </summary>
        ''' <param name="source">変換元（V53）</param>
        ''' <param name="dest">変換後（V23）</param>
        ''' <returns>変換後（V23）</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer _
                                           , ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim _source As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer = source
            Dim _v30 As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            ' Converts to V30 first with Nothing as the V30 destination; the result is kept in
            ' _v30temp for the second stage.
            Dim _v30temp As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = V53toV30.Admin.CWeeklyTimer.ConvertItem(_source, _v30)

            ' Creates dest when the caller supplied none, so the V30-to-V23 stage always receives
            ' a non-Nothing destination. Because dest is ByRef, the caller's variable also points
            ' to the new object afterward.
            If dest Is Nothing Then dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(_v30temp, dest)
        End Function

        ''' <summary>
        ''' [Permanentアーカイブ]-[Weekly Timer]-[毎日の設定] 変換
        ''' </summary>
        ''' <param name="sourceList">変換元（V53）</param>
        ''' <returns>変換後（V23）</returns>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The collection is converted in two steps with no destination, so there is no Nothing
            ' check here.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(V53toV30.Admin.CWeeklyTimer.ConvertList(sourceList))
        End Function

        ''' <summary>
        ''' [Permanentアーカイブ]-[Weekly Timer]-[ランチタイム設定] 変換
        ''' </summary>
        ''' <param name="source">変換元（V53）</param>
        ''' <param name="dest">変換後（V23）</param>
        ''' <returns>変換後（V23）</returns>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                                , ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim _source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime = source
            Dim _v30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            ' Converts the lunch-time settings to V30 first, with no existing V30 object supplied.
            Dim _v30temp As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = V53toV30.Admin.CWeeklyTimer.ConvertLunchTime(_source, _v30)

            ' Ensures the second stage gets a destination. The new object also replaces the
            ' caller's Nothing through ByRef.
            If dest Is Nothing Then dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(_v30temp, dest)
        End Function

        ''' <summary>
        ''' [Permanentアーカイブ]-[Weekly Timer]-[延長設定] 変換
        ''' </summary>
        ''' <param name="source">変換元（V53）</param>
        ''' <param name="dest">変換後（V23）</param>
        ''' <returns>変換後（V23）</returns>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime _
                                               , ByRef dest As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim _source As DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime = source
            Dim _v30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            ' Converts the overtime settings to V30 first, with Nothing as the V30 destination.
            Dim _v30temp As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = V53toV30.Admin.CWeeklyTimer.ConvertOverTime(_source, _v30)

            ' Guarantees a non-Nothing destination for the V30-to-V23 stage and hands the created
            ' object back through ByRef.
            If dest Is Nothing Then dest = New v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(_v30temp, dest)
        End Function

    End Class

End Namespace
