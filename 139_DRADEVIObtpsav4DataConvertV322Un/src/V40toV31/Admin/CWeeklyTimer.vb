' Converts weekly timer settings from the v4.0 AdminSetting Permanent model to v3.1. ConvertItem
' handles a whole CWeeklyTimer, ConvertList handles a CWeeklyTimerSettingCollection, and
' ConvertLunchTime and ConvertOverTime each handle one parameter object. Each method forwards to
' the same-named DataConvertV40 V40toV31 Admin CWeeklyTimer method and returns its result
' unchanged. The class keeps no state of its own, so the parts can be converted in any order.
Imports DataObjectV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports DataConvertV40 = DRADEVIO.bt.psa.v4.DataConvertV40

Namespace V40toV31.Admin
    ''' <summary>
    ''' All members are Shared pass-throughs; any mapping of fields or values between the two
    ''' versions happens inside the delegate methods.
    ''' </summary>
    Public Class CWeeklyTimer

#Region "Methods"

        ''' <summary>
        ''' 週間タイマー設定の変換
        ''' </summary>
        ''' <param name="source">変換元の値</param>
        ''' <param name="dest">変換後の値</param>
        ''' <returns>変換後の値</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer

            ' dest is ByRef, so a CWeeklyTimer that the delegate creates or replaces is visible in
            ' the caller's variable as well as in the return value.
            Dim result As DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer = DataConvertV40.UnityToUnity.V40toV31.Admin.CWeeklyTimer.ConvertItem(source, dest)

            ' 作成した出力先を返す
            Return result

        End Function

        ''' <summary>
        ''' WeeklyTimerSettingの変換
        ''' </summary>
        ''' <param name="sourceList">変換元の値</param>
        ''' <returns>変換後の値</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection


            ' 出力先を作成
            Dim destList As DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = DataConvertV40.UnityToUnity.V40toV31.Admin.CWeeklyTimer.ConvertList(sourceList)

            ' 作成したコレクションを返す
            Return destList

        End Function

        ''' <summary>
        ''' 昼休み時間設定の変換
        ''' </summary>
        ''' <param name="source">変換元の値</param>
        ''' <param name="dest">変換後の値</param>
        ''' <returns>変換後の値</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' As in ConvertItem, dest goes through ByRef, so a CLunchTime the delegate assigns to
            ' it replaces the caller's reference.
            Dim result As DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime = DataConvertV40.UnityToUnity.V40toV31.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)

            ' 作成した出力先を返す
            Return result

        End Function

        ''' <summary>
        ''' 残業時間設定の変換
        ''' </summary>
        ''' <param name="source">変換元の値</param>
        ''' <param name="dest">変換後の値</param>
        ''' <returns>変換後の値</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime

            ' dest goes through ByRef here too, so the caller's COverTime variable and the
            ' returned value both reflect any object the delegate assigns.
            Dim result As DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime = DataConvertV40.UnityToUnity.V40toV31.Admin.CWeeklyTimer.ConvertOverTime(source, dest)

            ' 作成した出力先を返す
            Return result

        End Function

#End Region

    End Class
End Namespace
