' Converts v2 administrator network and timer settings to v3.0 by chaining two converters. Each
' method first passes the v2 object to the matching V20toV23 converter, giving a new v2.3
' intermediate. It then passes that intermediate, along with any caller destination, to the
' matching V23toV30 converter and returns its result. No conversion logic lives here, so a change
' in either stage alters the output of these methods.
Option Strict Off
Option Explicit On

Namespace V20toV30.Admin
''' <summary>
''' Wraps the IP filtering conversion and its address-range list conversion.
''' </summary>
Public Class CIPFiltering

    ''' <summary>
    ''' The first stage receives Nothing as its destination, so a fresh v2.3 object is always made,
    ''' and dest is used only by the V23toV30 converter.
    ''' </summary>
    Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, _
                                   ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) _
                                     As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
        Dim v23down As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
        v23down = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing)
        Return DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(v23down, dest)
    End Function

    ''' <summary>
    ''' Takes no destination, so the returned v3.0 address-range object is whatever the second stage
    ''' creates from the intermediate v2.3 list.
    ''' </summary>
    Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                                ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        Dim v23down As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        v23down = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)
        Return DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(v23down)
    End Function

End Class

''' <summary>
''' Wraps the weekly timer conversion and the conversions of its timer-setting list, lunch time and
''' overtime parts.
''' </summary>
Public Class CWeeklyTimer

    ''' <summary>
    ''' The first stage gets Nothing as destination and builds a new v2.3 weekly timer, which is
    ''' then converted into dest by the second stage.
    ''' </summary>
    Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                  ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                   As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
        Dim v23down As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
        v23down = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
        Return DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(v23down, dest)
    End Function

    ''' <summary>
    ''' The collection is converted as a whole in both stages, with no caller-supplied target, so
    ''' the result is a collection built by the V23toV30 converter.
    ''' </summary>
    Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                                ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        Dim v23down As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        v23down = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)
        Return DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(v23down)
    End Function

    ''' <summary>
    ''' Same two-stage path as ConvertItem, applied to the lunch-time part alone, so it can be
    ''' converted without a whole weekly timer.
    ''' </summary>
    Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                     ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                       As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Dim v23down As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
        v23down = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
        Return DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(v23down, dest)
    End Function
    ''' <summary>
    ''' Same two-stage path for the overtime part, with Nothing given to the first stage and dest
    ''' given only to the second.
    ''' </summary>
    Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                    ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                      As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
        Dim v23down As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
        v23down = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
        Return DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(v23down, dest)
    End Function
End Class
End Namespace
