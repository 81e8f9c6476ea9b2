' Converts V32 weekly-timer and IP-filtering admin settings to V20. Each value runs through this
' project's V32toV30 and V30toV23 stages, then the DataConvertV23 library's V23toV20 stage. Inner
' stages are given Nothing as destination, so only the final stage sees the caller's dest. The
' weekly-timer item, lunch-time and over-time converters create dest when it is Nothing before
' that last call. CIPFiltering passes dest on as given.
Namespace V32toV20.Admin

Public Class CWeeklyTimer

    Public Shared Function ConvertItem(ByVal source As bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                        ByRef dest As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                        As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer

        ' Holds the V23-shaped intermediate. Its type comes from DataObjectV23, not from the V20
        ' DataObject namespace of the result.
        Dim tmpConvert As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
        tmpConvert = V30toV23.Admin.CWeeklyTimer.ConvertItem(V32toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing)
        ' Creating dest here guarantees the final stage gets a non-Nothing target. Because dest is
        ' ByRef, the caller's variable now refers to that new object too. A dest the caller
        ' already supplied is reused, not replaced.
        If dest Is Nothing Then dest = New bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
        ConvertItem = bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(tmpConvert, dest)
    End Function

    Public Shared Function ConvertList(ByVal sourceList As bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                       As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' Lists are converted whole at each stage with no destination argument. The V20 collection
        ' returned is whatever the last stage returns.
        ConvertList = bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(V30toV23.Admin.CWeeklyTimer.ConvertList(V32toV30.Admin.CWeeklyTimer.ConvertList(sourceList)))
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                          ByRef dest As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                          As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Dim tmpConvert As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Dim tmpConvert2 As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
        tmpConvert = V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(V32toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing)
        If dest Is Nothing Then dest = New bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' The last stage's return value is what goes back to the caller, kept separately from
        ' dest, which was only the target handed to that stage.
        tmpConvert2 = bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(tmpConvert, dest)
        Return tmpConvert2
    End Function

    Public Shared Function ConvertOverTime(ByVal source As bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                          ByRef dest As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                          As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
        Dim tmpConvert As bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
        Dim tmpConvert2 As bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
        ' Same three-stage path and dest handling as ConvertLunchTime, applied to the over-time
        ' parameter.
        tmpConvert = V30toV23.Admin.CWeeklyTimer.ConvertOverTime(V32toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing)
        If dest Is Nothing Then dest = New bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
        tmpConvert2 = bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(tmpConvert, dest)
        Return tmpConvert2
    End Function

End Class

Public Class CIPFiltering
    Public Shared Function ConvertItem(ByVal source As bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering, _
                                        ByRef dest As bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) _
                                        As bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering

        ' dest reaches the last stage unchanged, Nothing included. Unlike
        ' CWeeklyTimer.ConvertItem, this method does not create it first.
        ConvertItem = bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(V30toV23.Admin.CIPFiltering.ConvertItem(V32toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)
    End Function

    Public Shared Function ConvertList(ByVal sourceList As bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                       As bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ConvertList = bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(V30toV23.Admin.CIPFiltering.ConvertList(V32toV30.Admin.CIPFiltering.ConvertList(sourceList)))
    End Function
End Class

End Namespace
