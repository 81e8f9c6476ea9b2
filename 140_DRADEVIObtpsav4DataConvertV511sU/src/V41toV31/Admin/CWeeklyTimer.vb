' Converts the weekly timer from the V4.1 permanent administrator settings to V3.1 in pieces: the
' timer item, its setting collection, and its lunch time and overtime parameters. Each method
' forwards its arguments unchanged to the same-named method of
' UnityToUnity.V41toV31.Admin.CWeeklyTimer and returns its result. Per its summary, ConvertItem
' leaves out the collection, so a full conversion also calls ConvertList.
Namespace V41toV31.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' WeeklyTimerSettingItemの中かコレクション以外を変換する。
        ''' </summary>
        ''' <param name="source">ConvertSource 変換元データ</param>
        ''' <param name="dest">ConvertDest 変換先データ</param>
        ''' <returns>ConvertDest 変換先データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer) As bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer
            ' dest is ByRef, so the caller's variable can be replaced only if the called method
            ' also takes it ByRef; otherwise the returned object is the result.
            Return bt.psa.v4.DataConvertV41.UnityToUnity.V41toV31.Admin.CWeeklyTimer.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' WeeklyTimerSettingコレクションの変換先作成処理
        ''' </summary>
        ''' <param name="sourceList">ConvertSource 変換元データ</param>
        ''' <returns>ConvertDest 変換先データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' This takes only the source collection and returns the V3.1 collection; no
            ' destination is passed in, unlike the item converters.
            Return bt.psa.v4.DataConvertV41.UnityToUnity.V41toV31.Admin.CWeeklyTimer.ConvertList(sourceList)
        End Function
        ''' <summary>
        ''' LunchTimeの変換をする。
        ''' </summary>
        ''' <param name="source">ConvertSource 変換元データ</param>
        ''' <param name="dest">ConvertDest 変換先データ</param>
        ''' <returns>ConvertDest 変換先データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime) As bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' This converts a single parameter object into the caller's dest, which is passed
            ' ByRef and handed on unchanged.
            Return bt.psa.v4.DataConvertV41.UnityToUnity.V41toV31.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
        End Function
        ''' <summary>
        ''' OverTimeの変換をする。
        ''' 実体はCheckItemとCheckStateだけ
        ''' </summary>
        ''' <param name="source">ConvertSource 変換元データ</param>
        ''' <param name="dest">ConvertDest 変換先データ</param>
        ''' <returns>ConvertDest 変換先データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime) As bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime
            ' This follows the same pattern as ConvertLunchTime: one parameter object goes into a
            ' ByRef dest, and the result comes back as the return value.
            Return bt.psa.v4.DataConvertV41.UnityToUnity.V41toV31.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
        End Function

    End Class
End Namespace
