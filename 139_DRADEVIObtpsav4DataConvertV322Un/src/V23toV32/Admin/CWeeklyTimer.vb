' Converts V2.3 weekly timer settings into V3.2 types: the timer as a whole, its collection of
' setting entries, and the lunch-break and overtime parameter blocks. Each method forwards its
' arguments unchanged to the matching method of
' V3.DataConvertV32.UnityToUnity.V23toV32.Admin.CWeeklyTimer and returns its result. The class
' therefore holds no state and needs no call order. The item, lunch-time and overtime conversions
' take a destination object by reference, while the list conversion builds its collection from the
' source alone.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter

Namespace V23toV32.Admin
''' <summary>ウィークリータイマ設定情報</summary>
''' <remarks></remarks>
Public Class CWeeklyTimer
    '--<ConvertItem>-------------------------------------------------------------------
    ''' <summary>データ移行クラス(V2.3⇒V3.2用)</summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As V2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                                 ByRef dest As V3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                                                As V3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer
        ' ##For V23 to V3.2##
        Dim objNextV32 As V3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer
        ' Whole-timer conversion: the caller's dest reference is handed on to the delegate, and
        ' the V3.2 timer it returns is passed back unchanged.
        objNextV32 = V3.DataConvertV32.UnityToUnity.V23toV32.Admin.CWeeklyTimer.ConvertItem(source, dest)
        Return objNextV32
    End Function
    '------------------------------------------------------------------</ConvertItem>--

    '--<ConvertList>-------------------------------------------------------------------
    ''' <summary>データ移行クラス(V2.3⇒V3.2用)</summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertList(ByVal source As CWeeklyTimerSettingCollection) _
                                                                As V3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' Converts the whole settings collection in one call. The delegate decides the size and
        ' content of the new V3.2 collection, including what comes back for an empty source.
        Return V3.DataConvertV32.UnityToUnity.V23toV32.Admin.CWeeklyTimer.ConvertList(source)
    End Function
    '-----------------------------------------------------------------</ConvertList>--
    ''' <summary>昼休み設定情報変換(Ver2.3⇒Ver3.2)</summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Overloads Function ConvertLunchTime(ByVal source As V2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                      ByRef dest As V3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                                        As V3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' ##For V23 to V3.2##
        Dim objLunchTimeV32 As V3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' The lunch-break block has its own entry point, so a caller can convert only these
        ' parameters without converting the full timer.
        objLunchTimeV32 = V3.DataConvertV32.UnityToUnity.V23toV32.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
        Return objLunchTimeV32

    End Function

    ''' <summary>残業時間設定情報変換(Ver2.3⇒Ver3.2)</summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <param name="dest">変換先オブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertOverTime(ByVal source As V2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                                      ByRef dest As V3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                                        As V3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime

        ' Overtime parameters follow the same path as lunch time: dest goes to the delegate by
        ' reference, and its return value is passed back.
        Return V3.DataConvertV32.UnityToUnity.V23toV32.Admin.CWeeklyTimer.ConvertOverTime(source, dest)

    End Function

End Class
End Namespace
