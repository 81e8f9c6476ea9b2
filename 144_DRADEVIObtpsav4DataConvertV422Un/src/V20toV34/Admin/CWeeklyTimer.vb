' Converts weekly timer admin settings, their timer-setting collection, and the lunch-time and
' overtime parameters from the v2 data objects to the v34 ones. It does this by chaining three
' existing converters in a fixed order: v20 to v23, v23 to v30, then v30 to v34. Each step's input
' type is the previous step's output type, so the steps cannot be reordered or skipped. All
' methods are Shared and keep no state between calls.
Namespace V20toV34.Admin
    Public Class CWeeklyTimer

#Region "Concrete Function"

        ''' <summary>
        ''' The first two steps get Nothing as their destination, so the v23 and v30 objects are
        ''' intermediates only. The caller's dest is handed to the v30-to-v34 step alone, and that
        ''' step's return value is what the caller receives.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer _
                                           , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

            objV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            objV30 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(objV23, Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV34.Admin.CWeeklyTimer.ConvertItem(objV30, dest)
        End Function

        ''' <summary>
        ''' This list conversion takes no destination argument. The v20-to-v23 collection is built
        ''' inline and passed straight into the v23-to-v30 converter, and the returned v34
        ''' collection is whatever the last step produces.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim listV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            listV30 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source))

            Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV34.Admin.CWeeklyTimer.ConvertList(listV30)
        End Function

        ''' <summary>
        ''' This follows the same three-step chain as ConvertItem for a lunch-time parameter, with
        ''' dest used only at the v30-to-v34 step. ConvertOverTime below repeats the chain unchanged
        ''' for the overtime parameter.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                                , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime

            objV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            objV30 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(objV23, Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV34.Admin.CWeeklyTimer.ConvertLunchTime(objV30, dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime _
                                               , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime

            objV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            objV30 = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(objV23, Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV34.Admin.CWeeklyTimer.ConvertOverTime(objV30, dest)
        End Function
#End Region

    End Class
End Namespace
