Namespace V20toV30.Admin

    Public Class CIPFiltering
        ''' <summary>
        ''' The V2.3 destination passed to the first step starts as Nothing. Only its return value
        ''' is used, and dest is passed on to the V23toV30 step, which supplies the returned object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

            Dim objV20Source As v2.DataObject.Device.AdminSetting.Network.CIPFiltering = source

            Dim objV23Destination As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing
            Dim objV23Source As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = _
             v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(objV20Source, objV23Destination)
            Return v4.DataConvertV611.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(objV23Source, dest)
        End Function

        ''' <summary>
        ''' The local objV20Source holds the V2.3 address range produced by the first step, not the
        ''' V2.0 input. That range is what the V23toV30 step converts.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim objV20Source As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = _
            v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)
            Return v4.DataConvertV611.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(objV20Source)
        End Function
    End Class

    Public Class CWeeklyTimer
        ''' <summary>
        ''' The same two-hop pattern as CIPFiltering.ConvertItem, with a Nothing V2.3 destination
        ''' and dest forwarded ByRef to the last step.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim objV20Source As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer = source

            Dim objV23Destination As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            Dim objV23Source As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = _
             v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(objV20Source, objV23Destination)
            Return v4.DataConvertV611.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(objV23Source, dest)

        End Function

        ''' <summary>
        ''' The whole setting collection is converted to V2.3 first and then to V3.0. The V3.0
        ''' collection returned is the one built by the V23toV30 step.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim objV20Source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = _
            v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)
            Return v4.DataConvertV611.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(objV20Source)
        End Function

        ''' <summary>
        ''' Lunch-time parameters go through the CWeeklyTimer converters of both steps. The final
        ''' object comes from the V23toV30 call, which also receives dest.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim objV20Source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime = source

            Dim objV23Destination As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            Dim objV23Source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = _
             v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(objV20Source, objV23Destination)
            Return v4.DataConvertV611.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(objV23Source, dest)
        End Function

        ''' <summary>
        ''' Overtime parameters follow the same chain as lunch time. The V2.3 intermediate is
        ''' discarded once the V23toV30 step has produced the V3.0 object.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim objV20Source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime = source

            Dim objV23Destination As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            Dim objV23Source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = _
                 v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(objV20Source, objV23Destination)
            Return v4.DataConvertV611.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(objV23Source, dest)
        End Function
    End Class
End Namespace
