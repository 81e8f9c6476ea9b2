' Converts weekly-timer admin settings from V23 to V612 by chaining the V23→V30 and V30→V612
' CWeeklyTimer converters. The whole timer, its setting collection, and its lunch-time and
' overtime parts each have a method that converts to V30 first and returns the V612 result of the
' second hop. The methods share no state, so a caller can convert one part without converting the
' rest. Where a destination is taken, only the second hop sees it.
Option Strict On
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.PluginInterface

Namespace V23toV612.Admin

    Public Class CWeeklyTimer

        ''' <summary>
        ''' dest is ByRef and reaches only the V30→V612 hop. The V23→V30 hop gets Nothing, and its
        ''' result serves only as input to the second hop.
        ''' </summary>
        Public Shared Function ConvertItem _
                            (ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer _
                            , ByRef dest As v4.DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV612.Device.AdminSetting.Permanent.CWeeklyTimer

            'V23→V30
            Dim oV30CWeeklyTimer As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            oV30CWeeklyTimer = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)


            'V30→V612
            ConvertItem _
           = v4.DataConvertV612.UnityToUnity.V30toV612.Admin.CWeeklyTimer.ConvertItem(oV30CWeeklyTimer, dest)

        End Function

        ''' <summary>
        ''' Unlike the other methods here, ConvertList takes no destination, so the V612 setting
        ''' collection exists only as the return value.
        ''' </summary>
        Public Shared Function ConvertList _
                            (ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                            As v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            'V23→V30
            Dim oV30CWeeklyTimerSettingCollection As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            oV30CWeeklyTimerSettingCollection = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)

            'V30→V612
            ConvertList _
           = v4.DataConvertV612.UnityToUnity.V30toV612.Admin.CWeeklyTimer.ConvertList(oV30CWeeklyTimerSettingCollection)

        End Function

        ''' <summary>
        ''' Lunch time follows the same route as ConvertItem through its own converter pair, with
        ''' Nothing for the V30 destination and the caller's dest for V612.
        ''' </summary>
        Public Shared Function ConvertLunchTime _
                            (ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                            , ByRef dest As v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.CLunchTime

            'V23→V30
            Dim oV30CLunchTime As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            oV30CLunchTime = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)

            'V30→V612
            ConvertLunchTime _
           = v4.DataConvertV612.UnityToUnity.V30toV612.Admin.CWeeklyTimer.ConvertLunchTime(oV30CLunchTime, dest)

        End Function

        ''' <summary>
        ''' Overtime uses the same two-hop route, with dest passed ByRef to the V30→V612 converter
        ''' only.
        ''' </summary>
        Public Shared Function ConvertOverTime _
                            (ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime _
                            , ByRef dest As v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV612.Device.AdminSetting.Permanent.Parameter.COverTime

            'V23→V30
            Dim oV30COverTime As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            oV30COverTime = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)

            'V30→V612
            ConvertOverTime _
           = v4.DataConvertV612.UnityToUnity.V30toV612.Admin.CWeeklyTimer.ConvertOverTime(oV30COverTime, dest)

        End Function

    End Class

End Namespace
