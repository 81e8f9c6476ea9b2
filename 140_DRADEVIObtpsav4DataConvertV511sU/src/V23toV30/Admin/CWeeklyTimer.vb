' Forwards weekly timer conversions from V23 to V30 objects to the same-named class in the V3
' DataConvertV30 library: the full timer, its setting collection, and its lunch-time and overtime
' parts. Every method passes its arguments unchanged and returns the library's result, so this
' class adds no mapping, checks or state.
Namespace V23toV30.Admin

    ''' <summary>
    ''' 週間タイマー情報処理（ver.2.3→ver.3.0）
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' 週間タイマー設定情報の変換処理を行いインスタンスを返す。（ver.2.3→ver.3.0）
        ''' </summary>
        ''' <param name="source">変換元オブジェクトのインスタンス（V20.CWeeklyTimerSettingCollectionクラス）</param>
        ''' <returns>変換先オブジェクトのインスタンス（v3.CWeeklyTimerSettingCollectionクラス）</returns>
        Public Overloads Shared Function ConvertList(ByVal source As V2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Takes no destination, so the collection returned is whatever the library builds from
            ' source.
            Return V3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)
        End Function

        ''' <summary>
        ''' 昼休み時間情報の変換処理を行いインスタンスを返す。（ver.2.3→ver.3.0）
        ''' </summary>
        ''' <param name="source">変換元オブジェクトのインスタンス（V20.CLunchTimeクラス）</param>
        ''' <param name="dest">変換先オブジェクトのインスタンス（v3.CLunchTimeクラス）</param>
        ''' <returns>変換先オブジェクトのインスタンス（v3.CLunchTimeクラス）</returns>
        Public Overloads Shared Function ConvertLunchTime(ByVal source As V2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch time is converted on its own, with dest handed to the library as given.
            Return V3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)

        End Function

        ''' <summary>
        ''' 残業時間情報の変換処理を行いインスタンスを返す。（ver.2.3→ver.3.0）
        ''' </summary>
        ''' <param name="source">変換元オブジェクトのインスタンス（V20.COverTimeクラス）</param>
        ''' <param name="dest">変換先オブジェクトのインスタンス（v3.COverTimeクラス）</param>
        ''' <returns>変換先オブジェクトのインスタンス（v3.COverTimeクラス）</returns>
        Public Overloads Shared Function ConvertOverTime(ByVal source As V2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime

            ' The parentheses only group the expression; the overtime conversion is entirely the
            ' library's.
            Return (V3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, dest))

        End Function

        ''' <summary>
        ''' 週間タイマーの変換処理を行いインスタンスを返す。（ver.2.3→ver.3.0）
        ''' </summary>
        ''' <param name="source">変換元オブジェクトのインスタンス（V20.CWeeklyTimerクラス）</param>
        ''' <param name="dest">変換先オブジェクトのインスタンス（v3.CWeeklyTimerクラス）</param>
        ''' <returns>変換先オブジェクトのインスタンス（v3.CWeeklyTimerクラス）</returns>
        Public Overloads Shared Function ConvertItem(ByVal source As V2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As V3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Converts the whole weekly timer object in one library call; this class does not
            ' combine the part conversions itself.
            Return (V3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, dest))

        End Function

    End Class
End Namespace
