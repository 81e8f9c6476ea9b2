Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.Common.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter
Namespace V20toV50.Admin
    ''' <summary>
    ''' EXECUTE: Copy data from V20 to V50
    ''' </summary>
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Convert data from CWeeklyTimer V20 to V50
        ''' </summary>
        ''' <param name="source" out="false">  data V20</param>
        ''' <param name="dest" out="true"> data V50</param>
        Public Shared Function ConvertItem( _
                                      ByVal source As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                      ByRef dest As v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer

            ' The calls are nested, so V20 to V23 runs first and feeds V23 to V30. Both
            ' intermediate steps get Nothing as destination, so their results are temporaries.
            Dim temp As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = _
                v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing)
            ' Only the V30 to V50 step receives the caller's dest.
            Return UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertItem(temp, dest)
        End Function

        ''' <summary>
        ''' Convert data from CWeeklyTimerSettingCollection V20 to V50
        ''' </summary>
        ''' <param name="source" out="false">  data V20</param>
        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim temp As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The collection converters take only the list. The inner V20 to V23 call runs first,
            ' then V23 to V30.
            temp = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source))
            ' The V30 collection is handed to the V30 to V50 converter, and its result is returned
            ' as it stands.
            Return UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertList(temp)
        End Function
        ''' <summary>
        ''' Convert data from CLunchTime V20 to V50
        ''' </summary>
        ''' <param name="source" out="false">  data V20</param>
        ''' <param name="dest" out="true"> data V50</param>
        Public Shared Function ConvertLunchTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch time is raised to V23, then V30, with both hops into temporaries.
            Dim tempV23 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            Dim temp As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(tempV23, Nothing)
            ' Only the V30 to V50 step receives the caller's dest.
            Return UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertLunchTime(temp, dest)
        End Function

        ''' <summary>
        ''' Convert data from COverTime V20 to V50
        ''' </summary>
        ''' <param name="source" out="false">  data V20</param>
        ''' <param name="dest" out="true"> data V50</param>
        Public Shared Function ConvertOverTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Overtime follows the same order: V20 to V23, then V23 to V30, each into a temporary.
            Dim tempV23 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = _
                v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            Dim temp As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = _
                v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(tempV23, Nothing)
            ' Only the V30 to V50 step receives the caller's dest.
            Return UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertOverTime(temp, dest)
        End Function
    End Class
End Namespace
