' Converts weekly timer settings from V20 to V30: the timer itself, its list of settings, and its
' lunch-time and overtime parts. Each method takes the same two hops. The V20toV23 converter
' produces a V23 object, and the V23toV30 converter turns that object into the V30 result. No
' field is mapped in this class, so changing how any member converts means editing one of the two
' hop converters.
Namespace V20toV30.Admin
    ''' <summary>
    ''' ##クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' ##クラスを変換する
        ''' </summary>
        ''' <param name="source">変換元インスタンス</param>
        ''' <param name="dest">変換後インスタンス</param>
        ''' <returns>変換後インスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer _
                                , ByRef dest As V3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As V3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Nothing is given as the V23 destination, so the intermediate is whatever the first
            ' converter returns.
            Dim objSourceV23 As V2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer _
                = V2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            ' The caller's dest is used only in this second hop, and its result is returned
            ' unchanged.
            Return V4.DataConvertV64.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(objSourceV23, dest)

        End Function

        ''' <summary>
        ''' ##コレクションを変換する
        ''' </summary>
        ''' <param name="source">変換元コレクション</param>
        ''' <returns>変換後コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As V2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                                           ) As V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' The setting list is converted whole to V23 before any V30 item is built.
            Dim objSourceV23 As V2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                = V2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)
            Return V4.DataConvertV64.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(objSourceV23)

        End Function

        ''' <summary>
        ''' ##クラスを変換する
        ''' </summary>
        ''' <param name="source">変換元インスタンス</param>
        ''' <param name="dest">変換後インスタンス</param>
        ''' <returns>変換後インスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As V2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                , ByRef dest As V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Lunch time follows the same route, with Nothing as the intermediate destination.
            Dim objSourceV23 As V2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                = V2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            ' Returns the V30 lunch time from the second hop, which receives the caller's dest.
            Return V4.DataConvertV64.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(objSourceV23, dest)

        End Function

        ''' <summary>
        ''' ##クラスを変換する
        ''' </summary>
        ''' <param name="source">変換元インスタンス</param>
        ''' <param name="dest">変換後インスタンス</param>
        ''' <returns>変換後インスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As V2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime _
                                , ByRef dest As V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Overtime likewise becomes a V23 object first, created by the first converter.
            Dim objSourceV23 As V2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime _
                = V2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            ' The V23 overtime and the caller's dest go to the V23toV30 converter, whose result is
            ' returned.
            Return V4.DataConvertV64.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(objSourceV23, dest)

        End Function


    End Class
End Namespace
