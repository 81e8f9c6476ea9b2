' Converts DataObjectV40 CWeeklyTimer settings and their parts to the DataObjectV32 types. The
' parts are the weekly timer setting collection, the lunch time and the over time. Each method
' passes its arguments unchanged to the same-named method of
' DataConvertV40.UnityToUnity.V40toV32.Admin.CWeeklyTimer and returns that method's result, so the
' class adds no conversion rules of its own.
Imports DRADEVIO.bt.psa.v3

Namespace V40toV32.Admin
Public Class CWeeklyTimer

    ''' <summary>
    ''' dest is passed on ByRef, so the callee can replace the caller's object as well as return it.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer _
                                         , ByRef dest As DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer _
                                        ) As DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer
        Return DataConvertV40.UnityToUnity.V40toV32.Admin.CWeeklyTimer.ConvertItem(source, dest)
    End Function

    ''' <summary>
    ''' Takes a whole CWeeklyTimerSettingCollection and returns a new V32 collection from the
    ''' callee, with no dest argument.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Return DataConvertV40.UnityToUnity.V40toV32.Admin.CWeeklyTimer.ConvertList(sourceList)
    End Function
    ''' <summary>
    ''' The lunch time and over time parameters can each be converted on their own, and both pass
    ''' dest ByRef in the same way as ConvertItem.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                        , ByRef dest As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                            ) As DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Return DataConvertV40.UnityToUnity.V40toV32.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
    End Function

    Public Shared Function ConvertOverTime(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime _
                          , ByRef dest As DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime _
                              ) As DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime
        Return DataConvertV40.UnityToUnity.V40toV32.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
    End Function

End Class
End Namespace
