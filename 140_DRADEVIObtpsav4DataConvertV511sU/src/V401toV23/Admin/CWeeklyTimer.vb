' Converts V401 weekly-timer settings into DataObjectV23 objects by forwarding each call to
' UnityToUnity.V401toV23.Admin.CWeeklyTimer. DataObjectV20 aliases the V401 source namespace and
' DataObjectV11 the destination. The class keeps no state, so the item, list, lunch-time and
' overtime conversions can be called independently.
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DataObjectV11 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV20 = DRADEVIO.bt.psa.v4.DataObjectV401


Namespace V401toV23.Admin
    Public Class CWeeklyTimer

#Region "ConvertItem"

        ''' <summary>
        ''' dest is ByRef, so the caller's variable reflects any rebinding made by the forwarded
        ''' call.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV20.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV11.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV11.Device.AdminSetting.Permanent.CWeeklyTimer
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV23.Admin.CWeeklyTimer.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' This takes only the source collection and returns a new destination collection from the
        ''' forwarded call, with no dest argument.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV20.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV11.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV23.Admin.CWeeklyTimer.ConvertList(sourceList)
        End Function


        ''' <summary>
        ''' dest is ByRef, with the same pass-through as ConvertItem.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV20.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV11.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV11.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
        End Function

        ''' <summary>
        ''' dest is ByRef here as well, and the result comes straight from the forwarded
        ''' ConvertOverTime.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV20.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV11.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV11.Device.AdminSetting.Permanent.Parameter.COverTime
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV23.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
        End Function
#End Region

    End Class
End Namespace
