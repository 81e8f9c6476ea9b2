' Wraps the V42-to-V23 conversions of administrator settings in two stateless classes. One handles
' network IP filtering; the other handles the permanent weekly timer together with its lunch-time
' and overtime parameters. Every function passes its arguments straight to the same-named function
' of the matching class under DataConvertV42.UnityToUnity.V42toV23.Admin and returns that result
' unchanged. No conversion logic lives here, and behaviour on Nothing or partial input is whatever
' the delegated code does.
Imports DataObjectV42 = DRADEVIO.bt.psa.v4.DataObjectV42
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30


Namespace V42toV23.Admin

    Public Class CIPFiltering

#Region "IP fitering"

        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As DataObjectV23.Device.AdminSetting.Network.CIPFiltering

            Return DataConvertV42.UnityToUnity.V42toV23.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Converts the filtering address range parameter on its own and takes no destination
        ''' object, so the result always comes from the delegated function rather than being filled
        ''' into a caller's object.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV42.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return DataConvertV42.UnityToUnity.V42toV23.Admin.CIPFiltering.ConvertList(sourceList)
        End Function



#End Region

    End Class

    ''' <summary>
    ''' Groups the timer converters. The lunch-time and overtime functions sit under the Overtime
    ''' region, but like the others they forward to the V42toV23 CWeeklyTimer class.
    ''' </summary>
    Public Class CWeeklyTimer

#Region "WeeklyTimer Without NightTimer"
        ''' <summary>
        ''' Converts the timer object itself. The weekly timer setting collection type has its own
        ''' entry point in ConvertList below.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer

            Return DataConvertV42.UnityToUnity.V42toV23.Admin.CWeeklyTimer.ConvertItem(source, dest)
        End Function
#End Region

#Region "WeeklyTimer"
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return DataConvertV42.UnityToUnity.V42toV23.Admin.CWeeklyTimer.ConvertList(sourceList)
        End Function

#End Region

#Region "Overtime"
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Return DataConvertV42.UnityToUnity.V42toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            Return DataConvertV42.UnityToUnity.V42toV23.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
        End Function
#End Region

    End Class

End Namespace
