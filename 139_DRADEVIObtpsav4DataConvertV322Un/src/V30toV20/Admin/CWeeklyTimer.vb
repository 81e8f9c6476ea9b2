' Converts weekly timer settings from the v3 V30 permanent admin model to the v2 model: the whole
' timer, its setting collection, and the lunch time and overtime parameters. Each method passes
' its arguments unchanged to the same-named method of V30toV20 Admin CWeeklyTimer in v3
' DataConvertV30 UnityToUnity and returns that result. No checks or field mapping happen in this
' class.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter

Namespace V30toV20.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' WeeklyTimerをコピーする
        ''' </summary>
        ''' <param name="source">コピー元／エラー</param>
        ''' <param name="dest">コピー先</param>
        ''' <returns>0=正常終了／-1=エラー</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer

            ' dest is ByRef, so if the called method also takes it ByRef and assigns a new timer,
            ' the caller's variable points to that new object afterwards.
            Return v3.DataConvertV30.UnityToUnity.V30toV20.Admin.CWeeklyTimer.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' CWeeklyTimerSettingCollectionを新規作成
        ''' </summary>
        ''' <param name="sourceList">コピー元／エラー</param>
        ''' <returns>CWeeklyTimerSettingCollection</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Only the source collection is passed, so the v2 collection returned is the one the
            ' called method creates.
            Return v3.DataConvertV30.UnityToUnity.V30toV20.Admin.CWeeklyTimer.ConvertList(sourceList)

        End Function

        ''' <summary>
        ''' LunchTimeをコピーする
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        ''' <returns>0=正常終了／-1=エラー</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Lunch time can be converted on its own, with dest passed through ByRef in the same
            ' way as for the whole timer.
            Return v3.DataConvertV30.UnityToUnity.V30toV20.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)

        End Function

        ''' <summary>
        ''' OverTimeをコピーする
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        ''' <returns>0=正常終了／-1=エラー</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Overtime follows the same pattern as lunch time: source and dest are passed through
            ' untouched, and the returned object is handed back.
            Return v3.DataConvertV30.UnityToUnity.V30toV20.Admin.CWeeklyTimer.ConvertOverTime(source, dest)

        End Function
    End Class
End Namespace
