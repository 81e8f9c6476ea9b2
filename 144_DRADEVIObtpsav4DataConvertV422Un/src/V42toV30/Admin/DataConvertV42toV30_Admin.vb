' Converts V42 administrator settings to the V30 model through two stateless classes declared in
' separate blocks of the same V42toV30.Admin namespace. CIPFiltering handles IP filtering and its
' address range parameter. CWeeklyTimer handles the weekly timer, its setting collection, and its
' lunch-time and overtime parameters. Every function is a one-line forward to the same-named
' function of the matching class in DataConvertV42.UnityToUnity.V42toV30.Admin, so what happens on
' Nothing input is decided there.
Imports DataObjectV42 = DRADEVIO.bt.psa.v4.DataObjectV42
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V42toV30.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            Return DataConvertV42.UnityToUnity.V42toV30.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Takes no destination object and returns the delegated result, unlike ConvertItem, which
        ''' also receives the caller's V30 object by reference.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV42.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return DataConvertV42.UnityToUnity.V42toV30.Admin.CIPFiltering.ConvertList(sourceList)
        End Function
    End Class
End Namespace

Namespace V42toV30.Admin
    Public Class CWeeklyTimer

#Region "WeeklyTimer Without NightTimer"
        ''' <summary>
        ''' Converts the timer object itself, separately from ConvertList, which converts the weekly
        ''' timer setting collection on its own.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            Return DataConvertV42.UnityToUnity.V42toV30.Admin.CWeeklyTimer.ConvertItem(source, dest)
        End Function
#End Region

#Region "WeeklyTimer"
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return DataConvertV42.UnityToUnity.V42toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
        End Function

#End Region

#Region "LunchTime"
        ''' <summary>
        ''' Lunch time and overtime sit in separate regions here, whereas the V23 wrapper groups
        ''' both under Overtime. Both still forward to CWeeklyTimer.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Return DataConvertV42.UnityToUnity.V42toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
        End Function


#End Region

#Region "Overtime"
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            Return DataConvertV42.UnityToUnity.V42toV30.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
        End Function
#End Region

    End Class

End Namespace
