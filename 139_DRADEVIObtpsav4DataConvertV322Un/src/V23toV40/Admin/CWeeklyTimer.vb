' Converts V2.3 weekly timer settings into DataObjectV40 types: the whole timer, its collection of
' setting entries, and the lunch-break and overtime parameter blocks. Each method forwards its
' arguments unchanged to the matching method of
' V4.DataConvertV40.UnityToUnity.V23toV40.Admin.CWeeklyTimer and returns its result, so no state
' or call order is involved. The item, lunch-time and overtime conversions take a destination
' object by reference, while the list conversion creates its collection from the source alone.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter

Namespace V23toV40.Admin
''' <summary>ウィークリータイマ設定情報</summary>
''' <remarks></remarks>
Public Class CWeeklyTimer
    '--<ConvertItem>-------------------------------------------------------------------
    ''' <summary>データ移行クラス(V2.3⇒V40用)</summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As V2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                                 ByRef dest As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                                                As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer
        ' ##For V23 to V40##
        Dim objNextV40 As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer
        ' Whole-timer conversion: the caller's dest reference is handed on to the delegate, and
        ' the V40 timer it returns is passed back unchanged.
        objNextV40 = V4.DataConvertV40.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertItem(source, dest)
        Return objNextV40
    End Function
    '------------------------------------------------------------------</ConvertItem>--

    '--<ConvertList>-------------------------------------------------------------------
    ''' <summary>データ移行クラス(V23用)</summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertList(ByVal source As V2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                                                As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' Converts the whole settings collection in one call. The delegate decides the size and
        ' content of the new V40 collection, including what an empty source gives.
        Return V4.DataConvertV40.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertList(source)
    End Function
    '-----------------------------------------------------------------</ConvertList>--
    ''' <summary>昼休み設定情報変換(Ver2.3⇒Ver40)</summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Overloads Function ConvertLunchTime(ByVal source As V2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                      ByRef dest As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                                        As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' ##For V23 to V40##
        Dim objLTimeV40 As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' The lunch-break block has its own entry point, so it can be converted without converting
        ' the full timer.
        objLTimeV40 = V4.DataConvertV40.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
        Return objLTimeV40

    End Function

    ''' <summary>残業時間設定情報変換(Ver2.3⇒Ver40)</summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertOverTime(ByVal source As V2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                                      ByRef dest As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                                        As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime

        ' Overtime parameters follow the same path as lunch time: dest goes to the delegate by
        ' reference, and its return value is passed back.
        Return V4.DataConvertV40.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertOverTime(source, dest)

    End Function

End Class
End Namespace
