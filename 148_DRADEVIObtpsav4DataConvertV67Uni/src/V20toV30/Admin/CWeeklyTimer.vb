' Converts weekly timer settings from v2.0 to v3.0: the whole timer, its settings collection, and
' its lunch-time and overtime parameters. Every method first runs the V20toV23 converter of the
' same name. It then passes that v2.3 object to the V23toV30 counterpart and returns what comes
' back. The four methods share no state, so they can be called in any order.
Namespace V20toV30.Admin

    Public Class CWeeklyTimer
#Region "Property"

#End Region

#Region "Public Method"

        ''' <summary>
        ''' Only the v3.0 dest is handed to the second step. The first step gets Nothing as its
        ''' destination, so no caller object is reused at v2.3.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim v23Data As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer

            v23Data = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(v23Data, dest)
        End Function

        ''' <summary>
        ''' Collections take no destination, so the returned v3.0 collection comes entirely from the
        ''' second ConvertList.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim v23Data As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            v23Data = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)
            Return DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(v23Data)
        End Function

        ''' <summary>
        ''' Follows the same two-hop pattern for the lunch-time parameter, with dest passed ByRef
        ''' only to the v2.3-to-v3.0 call.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim v23Data As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime

            v23Data = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(v23Data, dest)
        End Function

        ''' <summary>
        ''' Overtime follows the lunch-time path exactly; only the parameter types differ.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim v23Data As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime

            v23Data = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(v23Data, dest)
        End Function

#End Region

    End Class
End Namespace
