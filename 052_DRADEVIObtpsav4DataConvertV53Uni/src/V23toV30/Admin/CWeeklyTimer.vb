' Converts V23 weekly timer settings to V30 by handing each call to the same-named method of
' psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer. That covers the whole timer, its
' setting collection, and its lunch-time and over-time parameters. Nothing is shared between the
' calls, so they can be made independently and in any order.
Namespace V23toV30.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer _
                                           ) As psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            Return psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, dest)
        End Function
        ''' <summary>
        ''' Unlike the item-level conversions, takes no destination and relies on the delegated
        ''' method to build the V30 collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                                           ) As psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)
        End Function
        ''' <summary>
        ''' source and dest are forwarded as given, and the returned parameter is the delegated
        ''' method's result; whether dest is filled or replaced is decided there.
        ''' </summary>
        Public Shared Function ConvertLunchTime( _
            ByVal source As psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
            ByRef dest As psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Return psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
        End Function
        Public Shared Function ConvertOverTime( _
            ByVal source As psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, _
            ByRef dest As psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime

            Return psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
        End Function
    End Class
End Namespace
