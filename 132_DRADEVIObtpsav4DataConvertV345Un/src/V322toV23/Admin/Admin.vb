' Converts administrator settings from the V322 model to the V23 model: IP filtering, plus the
' weekly timer with its lunch-time and overtime parameters. Each method runs the DataConvertV345
' V322toV40 converter with Nothing or no destination. It then passes the V40 result, and the
' caller's destination where there is one, to the V40toV23 converter and returns what that
' converter gives back. The weekly timer item and parameter methods first create the V23
' destination when the caller passed Nothing, so the final stage always gets an object. No state
' is kept between calls.
Imports DO322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports DO40 = DRADEVIO.bt.psa.v4.DataObjectV40

Imports DO23 = DRADEVIO.bt.psa.v2.DataObjectV23

Imports CON40 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V322toV40.Admin
Imports CON23 = DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V40toV23.Admin

Namespace V322toV23.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' Unlike the weekly timer methods, this passes dest on as given, Nothing included, so a
        ''' missing destination is left to the V23 stage.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DO322.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DO23.Device.AdminSetting.Network.CIPFiltering) As DO23.Device.AdminSetting.Network.CIPFiltering
            Dim inter As DO40.Device.AdminSetting.Network.CIPFiltering
            Dim ret As DO23.Device.AdminSetting.Network.CIPFiltering
            inter = CON40.CIPFiltering.ConvertItem(source, Nothing)
            ret = CON23.CIPFiltering.ConvertItem(inter, dest)
            Return ret
        End Function

        ''' <summary>
        ''' Converts a single address-range object through both stages. With no destination
        ''' argument, the result is whatever the V23 stage returns.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DO322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DO23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim ret As DO23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim inter As DO40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            inter = CON40.CIPFiltering.ConvertList(sourceList)
            ret = CON23.CIPFiltering.ConvertList(inter)
            Return ret
        End Function
    End Class

    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As DO322.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DO23.Device.AdminSetting.Permanent.CWeeklyTimer) As DO23.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim inter As DO40.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim ret As DO23.Device.AdminSetting.Permanent.CWeeklyTimer
            inter = CON40.CWeeklyTimer.ConvertItem(source, Nothing)
            ' Creating dest here, after the V40 stage, means the caller's ByRef variable holds the
            ' new object once the call returns. An existing dest is passed on and not replaced
            ' here.
            If dest Is Nothing Then
                dest = New DO23.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            ret = CON23.CWeeklyTimer.ConvertItem(inter, dest)
            Return ret
        End Function

        ''' <summary>
        ''' Converts the whole timer-setting collection through V40 and then V23, with no
        ''' destination or start index.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DO322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DO23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim ret As DO23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim inter As DO40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            inter = CON40.CWeeklyTimer.ConvertList(sourceList)
            ret = CON23.CWeeklyTimer.ConvertList(inter)
            Return ret
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DO322.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DO23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DO23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim inter As DO40.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim ret As DO23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            inter = CON40.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            ' Applies the same rule as the weekly timer: a Nothing dest becomes a new V23
            ' lunch-time object, which the caller receives through ByRef.
            If dest Is Nothing Then
                dest = New DO23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            ret = CON23.CWeeklyTimer.ConvertLunchTime(inter, dest)
            Return ret
        End Function

        Public Shared Function ConvertOverTime(ByVal source As DO322.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DO23.Device.AdminSetting.Permanent.Parameter.COverTime) As DO23.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim inter As DO40.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim ret As DO23.Device.AdminSetting.Permanent.Parameter.COverTime
            inter = CON40.CWeeklyTimer.ConvertOverTime(source, Nothing)
            ' Overtime follows the same pattern; an existing dest from the caller is kept and
            ' handed to the V23 stage.
            If dest Is Nothing Then
                dest = New DO23.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            ret = CON23.CWeeklyTimer.ConvertOverTime(inter, dest)
            Return ret
        End Function

    End Class


End Namespace
