' Converts V50 administration objects, IP filtering and weekly timer settings, down to the v2 data
' objects by chaining existing converters: V50 to V30, then V30 to V23, then V23 to V20. Every
' intermediate stage receives Nothing as its target, so each stage builds its own intermediate
' object and only the last stage sees the caller's dest. The ConvertList methods chain the three
' list converters in the same order, without any target. The weekly timer, lunch time and overtime
' conversions create the caller's dest when it is Nothing before the last stage, while IP
' filtering passes dest on as given.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V42toV66.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V50toV42.Common
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.DeviceReset

Namespace V50toV20.Admin
Public Class CIPFiltering

#Region " ConvertItem "

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering, _
                                       ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering

        ' Read inside out: the innermost call converts V50 to V30, its result goes to the V30 to
        ' V23 stage, and that result goes to the V23 to V20 stage together with the caller's dest.
        ' dest reaches the final stage as given, Nothing included.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem( _
                        DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem( _
                        DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V50toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)
    End Function

#End Region   ' "ConvertItem"

#Region " ConvertList "

    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        ' The address range list goes through the same three-stage chain, with each stage's result
        ' becoming the next stage's input and no target involved.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList( _
                        DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList( _
                        DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V50toV30.Admin.CIPFiltering.ConvertList(sourceList)))
    End Function

#End Region   ' "ConvertList"

End Class
End Namespace
Namespace V50toV20.Admin
Public Class CWeeklyTimer

#Region " ConvertItem "

    ''' <summary>
    ''' Converts through V30 to V23 first and keeps that result in _V23, then has the V23 to V20
    ''' stage write into dest. dest is created here when it is Nothing, and since it is ByRef, the
    ''' caller's variable then holds that object.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
        Dim _V23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
        _V23 = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem( _
                    DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing)

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
        End If

        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(_V23, dest)
    End Function

#End Region   ' "ConvertItem"

#Region " ConvertList "

    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' Chains the three list converters, with each stage's result becoming the next stage's
        ' input.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList( _
                        DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList( _
                        DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertList(sourceList)))
    End Function

    ''' <summary>
    ''' Follows the same pattern as ConvertItem, for the lunch time parameter.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Dim _V23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
        _V23 = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime( _
                    DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing)

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If

        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(_V23, dest)
    End Function

    ''' <summary>
    ''' Follows the same pattern again, for the overtime parameter.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
        Dim _V23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
        _V23 = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime( _
                    DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing)

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
        End If

        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(_V23, dest)
    End Function

#End Region   ' "ConvertList"

End Class
End Namespace
