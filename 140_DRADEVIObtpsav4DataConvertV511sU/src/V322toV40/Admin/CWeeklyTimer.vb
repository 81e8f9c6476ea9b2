' Converts the V322 weekly timer setting to V40, along with its parts: the setting collection, the
' lunch-time block and the overtime block. Each method forwards its arguments unchanged to the
' same-named method in the UnityToUnity V322toV40 Admin namespace. No state is shared between the
' calls, so a caller can convert the parts separately or in any order.
Imports V322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40

Namespace V322toV40.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' dest is ByRef, so the caller's variable may come back pointing to a different object if
        ''' the delegated call assigns one. The return value is the object to rely on.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V322.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As V40.Device.AdminSetting.Permanent.CWeeklyTimer) As V40.Device.AdminSetting.Permanent.CWeeklyTimer
            Return (DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.Admin.CWeeklyTimer.ConvertItem(source, dest))
        End Function

        ''' <summary>
        ''' Converts the whole weekly-timer setting collection in one call and returns the new V40
        ''' collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As V322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.Admin.CWeeklyTimer.ConvertList(sourceList)
        End Function

        ''' <summary>
        ''' Converts only the lunch-time parameter. The same ByRef rule for dest applies here as in
        ''' ConvertItem.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As V322.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As V40.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V40.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
        End Function

        ''' <summary>
        ''' Converts only the overtime parameter. dest is ByRef and the converted object is
        ''' returned.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As V322.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As V40.Device.AdminSetting.Permanent.Parameter.COverTime) As V40.Device.AdminSetting.Permanent.Parameter.COverTime
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
        End Function

    End Class
End Namespace
