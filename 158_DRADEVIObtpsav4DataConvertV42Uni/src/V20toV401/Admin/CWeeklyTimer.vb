' Converts weekly timer settings, their entry list, lunch break times and planned overtime from
' V20 to V401. Each method forwards its source, and dest where there is one, to the same-named
' method of the V20-to-V401 weekly timer converter in DataConvertV401 in a single call. No version
' chain or shared state is involved, so the methods can be called in any order.
Imports CONV2 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports DRADEVIO.bt.psa.v4.DataObjectV401

Namespace V20toV401.Admin
    ''' <summary>
    ''' CWeeklyTimerクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' WeeklyTimer設定情報のデータを変換する
        ''' </summary>
        ''' <param name="source">変換元のWeeklyTimer設定情報</param>
        ''' <param name="dest">変換先のWeeklyTimer設定情報</param>
        ''' <returns>戻り値(変換後のWeeklyTimer設定情報)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                                As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer

            ' dest is ByRef and handed on unchanged, so if the converter reassigns it, the caller
            ' sees the new object.
            ConvertItem = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.Admin.CWeeklyTimer.ConvertItem(source, dest)

            ' This returns dest, not the value assigned to ConvertItem above, which matches the
            ' V20-to-V40 weekly timer converter.
            Return dest
        End Function

        ''' <summary>
        ''' WeeklyTimer設定情報のリストのデータを変換する
        ''' </summary>
        ''' <param name="source">変換元のWeeklyTimer設定情報のリスト</param>
        ''' <returns>戻り値(変換後のWeeklyTimer設定情報のリスト)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' The list is converted as a whole, with no existing destination list to merge into.
            ConvertList = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.Admin.CWeeklyTimer.ConvertList(source)

            Return ConvertList
        End Function

        ''' <summary>
        ''' 昼休み時間のデータを変換する
        ''' </summary>
        ''' <param name="source">変換元の昼休み時間項目</param>
        ''' <param name="dest">変換先の昼休み時間項目</param>
        ''' <returns>戻り値(変換後の昼休み時間項目)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                                As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' dest is passed on by reference, and the lunch time object is returned exactly as the
            ' converter gave it.
            ConvertLunchTime = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)

            Return ConvertLunchTime
        End Function

        ''' <summary>
        ''' 残業予定時間項目のデータを変換する
        ''' </summary>
        ''' <param name="source">変換元の残業予定時間項目</param>
        ''' <param name="dest">変換先の残業予定時間項目</param>
        ''' <returns>戻り値(変換後の残業予定時間項目)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                                As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Overtime uses the same pass-through as lunch time.
            ConvertOverTime = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.Admin.CWeeklyTimer.ConvertOverTime(source, dest)

            ' Here the converter's return value is returned, not dest.
            Return ConvertOverTime
        End Function

    End Class

End Namespace
