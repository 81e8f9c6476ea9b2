' Converts V23 administrative settings (network address filtering and the weekly timer with its
' lunch time and overtime parameters) into their V34 forms by chaining two converters. Each method
' first turns the V23 object into its V30 counterpart, then hands that intermediate object to the
' matching V30-to-V34 converter and returns that result. No state is kept between calls, and the
' V30 object lives only for the length of one call. Single-item methods give the first stage
' Nothing as its destination and pass the caller's ByRef destination only to the second stage.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V23toV34.Admin

    ''' <summary>
    ''' CIPFiltering
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' CIPFiltering
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.AdminSetting.Network.CIPFiltering, _
                ByRef dest As DataObjectV34.Device.AdminSetting.Network.CIPFiltering) As DataObjectV34.Device.AdminSetting.Network.CIPFiltering
            ' Nothing is passed as the destination here, so the V23-to-V30 stage gets no
            ' caller-owned object and its result is a separate intermediate value.
            Dim conv As DataObjectV30.Device.AdminSetting.Network.CIPFiltering = V23toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
            ' dest is forwarded ByRef, so anything the V30-to-V34 converter assigns to it reaches
            ' the caller's variable, and that converter's return value becomes this method's
            ' result.
            Return V30toV34.Admin.CIPFiltering.ConvertItem(conv, dest)

        End Function

        ''' <summary>
        ''' CFilteringAddressRange
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' List conversion takes no destination at all, and the V30 address range object
            ' returned here is only an intermediate step.
            Dim conv As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = V23toV30.Admin.CIPFiltering.ConvertList(source)
            Return V30toV34.Admin.CIPFiltering.ConvertList(conv)
        End Function
    End Class

    ''' <summary>
    ''' CWeeklyTimer
    ''' </summary>
    Public Class CWeeklyTimer
        ''' <summary>
        ''' CWeeklyTimer
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, _
                ByRef dest As DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Uses the same two-stage route as CIPFiltering.ConvertItem: V23 to V30 with no
            ' destination, then V30 to V34 into the caller's dest.
            Dim conv As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = V23toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            Return V30toV34.Admin.CWeeklyTimer.ConvertItem(conv, dest)
        End Function

        ''' <summary>
        ''' CWeeklyTimerSettingCollection
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The V23 timer collection is rebuilt as a V30 collection before the second stage
            ' builds the V34 one.
            Dim conv As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = V23toV30.Admin.CWeeklyTimer.ConvertList(source)
            Return V30toV34.Admin.CWeeklyTimer.ConvertList(conv)
        End Function

        ''' <summary>
        ''' CLunchTime
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                ByRef dest As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch time and overtime parameters follow the same chain and are delegated to each
            ' stage's weekly timer converters.
            Dim conv As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            Return V30toV34.Admin.CWeeklyTimer.ConvertLunchTime(conv, dest)
        End Function

        ''' <summary>
        ''' COverTime
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, _
                ByRef dest As DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim conv As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            Return V30toV34.Admin.CWeeklyTimer.ConvertOverTime(conv, dest)
        End Function
    End Class

End Namespace
