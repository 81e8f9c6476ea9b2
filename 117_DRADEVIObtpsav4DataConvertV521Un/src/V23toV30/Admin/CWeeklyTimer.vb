' Forwards V23 weekly-timer conversions to the v3 library's V23toV30.Admin.CWeeklyTimer. Each
' method passes its source, and dest where present, to the same-named library method and returns
' its result.
Imports v2 = DRADEVIO.bt.psa.v2
Imports v3 = DRADEVIO.bt.psa.v3

Namespace V23toV30.Admin
#Region " CWeeklyTimer "

    ''' <summary>
    ''' CWeeklyTimerクラスコンバータクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' 指定されたCWeeklyTimerオブジェクトのコピーを作成する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem _
                            (ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer,
                             ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer _
                             ) As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The caller's ByRef dest is passed through; whatever the library returns becomes this
            ' function's result.
            ConvertItem = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' 指定されたCWeeklyTimerSettingCollectionオブジェクトのコピーを作成する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList _
                            (ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                             ) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Converts the timer-setting collection without a destination argument, so the caller
            ' must use the returned collection.
            ConvertList = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)

        End Function

        ''' <summary>
        ''' 指定されたCLunchTimeオブジェクトのコピーを作成する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime _
            (ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
             ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime _
             ) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch-time parameters are converted by the library with the caller's dest passed
            ' unchanged.
            ConvertLunchTime = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)

        End Function

        ''' <summary>
        ''' 指定されたCOverTimeオブジェクトのコピーを作成する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime _
            (ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, _
             ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime _
             ) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Overtime parameters are converted the same way as lunch time: a direct delegation
            ' with no local logic.
            ConvertOverTime = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, dest)

        End Function

    End Class

#End Region
End Namespace
