' Converts V20 weekly timer settings to V50, together with their timer-setting collections and the
' lunch-time and overtime parameters. Every method chains three converters: V20 to V23, V23 to V30
' and V30 to V50. The first two calls are nested, so the V23 object exists only as an argument.
' The inner hops get Nothing as destination, and the caller's dest reaches only the V30toV50
' converter. The class holds no state, so the methods are independent of each other.
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DataV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23

Namespace V20toV50.Admin


#Region "Weekly Timer"
    ''' <summary>
    ''' Enhancing Functions
    ''' </summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Convert for Item
        ''' </summary>
        ''' <param name="source">Source Data</param>        
        ''' <param name="dest">Destination Data</param>
        ''' <returns>Destination Data</returns>
        Public Shared Function ConvertItem(ByVal source As DataV20.Device.AdminSetting.Permanent.CWeeklyTimer _
                                           , ByRef dest As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The inner V20toV23 call runs first, and its V23 timer goes straight into the
            ' V23toV30 converter, both with Nothing as destination.
            Dim objV30 As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = _
                DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing)
            ' The caller's dest is forwarded ByRef to the final V30toV50 hop, and that hop's
            ' result is returned.
            Return DataConvertV66.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertItem(objV30, dest)
        End Function


        ''' <summary>
        ''' Convert for List CWeeklyTimerSettingCollection
        ''' </summary>
        ''' <param name="source">Source Data</param>        
        ''' <returns>Destination Data</returns>
        Public Shared Function ConvertList(ByVal source As DataV20.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The timer-setting collection is converted whole at each stage, and none of the three
            ' list converters takes a destination collection.
            Dim objV30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = _
                DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source))
            ' The returned V50 collection is built entirely by the V30toV50 converter from the V30
            ' collection.
            Return DataConvertV66.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertList(objV30)
        End Function


        ''' <summary>
        ''' Convert for Item Lunch Time
        ''' </summary>
        ''' <param name="source">Source Data</param>        
        ''' <param name="dest">Destination Data</param>
        ''' <returns>Destination Data</returns>
        Public Shared Function ConvertLunchTime(ByVal source As DataV20.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                           , ByRef dest As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch time uses the CWeeklyTimer converters of both inner stages, each with Nothing
            ' as destination.
            Dim objV30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = _
                DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing)
            ' Only this hop receives the caller's dest.
            Return DataConvertV66.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertLunchTime(objV30, dest)
        End Function


        ''' <summary>
        ''' Convert for Item Over Time
        ''' </summary>
        ''' <param name="source">Source Data</param>        
        ''' <param name="dest">Destination Data</param>
        ''' <returns>Destination Data</returns>
        Public Shared Function ConvertOverTime(ByVal source As DataV20.Device.AdminSetting.Permanent.Parameter.COverTime _
                                           , ByRef dest As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Overtime follows exactly the same three-stage path as lunch time.
            Dim objV30 As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = _
                DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing)
            ' The V50 overtime object returned is the V30toV50 converter's result for the caller's
            ' dest.
            Return DataConvertV66.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertOverTime(objV30, dest)
        End Function

    End Class
#End Region

End Namespace
