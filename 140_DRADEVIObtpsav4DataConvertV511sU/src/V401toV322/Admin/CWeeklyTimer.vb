' Converts V401 permanent admin weekly-timer settings to V322 by forwarding each call to
' DataConvertV401.UnityToUnity.V401toV322.Admin.CWeeklyTimer. ConvertItem handles the whole timer
' object and ConvertList handles the collection of timer settings. ConvertLunchTime and
' ConvertOverTime handle the two time parameter objects. The class holds no state, and whether
' these conversions call each other is decided by the delegated class.
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Namespace V401toV322.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' WeeklyTimer 変換(V401→V322)
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer _
                                           , ByRef dest As DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer _
                                           ) As DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer
            ' dest is ByRef, so after the call the caller's variable may refer to an object
            ' assigned by the delegated method.
            Return (DataConvertV401.UnityToUnity.V401toV322.Admin.CWeeklyTimer.ConvertItem(source, dest))
        End Function

        ''' <summary>
        ''' WeeklyTimerSettingコレクション 変換(V401→V322)
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <returns>変換後コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Takes only the source collection and returns the delegated result. There is no dest
            ' argument, unlike ConvertItem.
            Return (DataConvertV401.UnityToUnity.V401toV322.Admin.CWeeklyTimer.ConvertList(sourceList))
        End Function

        ''' <summary>
        ''' Follows the ConvertItem pattern: source by value, dest by reference so the caller's
        ''' variable may be reassigned, and the delegated result returned.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime,
                                   ByRef dest As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Return (DataConvertV401.UnityToUnity.V401toV322.Admin.CWeeklyTimer.ConvertLunchTime(source, dest))
        End Function
        ''' <summary>
        ''' Same pattern as ConvertLunchTime, for the overtime parameter object.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime,
                                  ByRef dest As DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime
            Return (DataConvertV401.UnityToUnity.V401toV322.Admin.CWeeklyTimer.ConvertOverTime(source, dest))
        End Function
    End Class
End Namespace
