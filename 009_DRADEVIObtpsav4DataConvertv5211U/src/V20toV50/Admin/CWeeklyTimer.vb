Namespace V20toV50.Admin
    ''' <summary>
    ''' Hẹn giờ hoạt động hàng tuần
    ''' </summary>
    ''' <remarks>Xử lý dữ liệu cài đặt chế độ ban quản trị</remarks>
    ''' <history>
    '''     [Creat]     26/08/2008  U2U Processing
    ''' </history>
    Public Class CWeeklyTimer

#Region "U2U"

        ''' <summary>
        ''' Chuyển đổi dữ liệu từ một đối tượng nguồn sang đối tượng đích
        ''' </summary>
        ''' <param name="source">Đối tượng nguồn</param>
        ''' <param name="dest">Đối tượng đích</param>
        ''' <returns>Đối tượng đích</returns>
        ''' <remarks>U2U</remarks>
        ''' <history>
        '''     [Creat]     26/08/2008 Created
        ''' </history>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As V4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer) As V4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer
            ' Weekly timer data moves V20 to V23 to V30 to V50. Each converter takes only the type
            ' produced by the step before.
            Dim tempSource As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            ' Nothing as the target gives a fresh V30 object, so dest is written by the V30toV50
            ' step alone.
            Dim tempDes As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(tempSource, Nothing)
            Return V4.DataConvertv5211.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertItem(tempDes, dest)
        End Function

        ''' <summary>
        ''' Chuyển đổi dữ liệu
        ''' </summary>
        ''' <param name="source">Thuộc tính nguồn</param>
        ''' <returns>Thông tin sau khi chuyển đổi</returns>
        ''' <remarks>U2U</remarks>
        ''' <history>
        '''     [Creat]     26/08/2008 Created
        ''' </history>
        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The list form has no destination argument. The inner call runs first (V20 to V23),
            ' and its result feeds the V23toV30 conversion.
            Dim tempSource As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = V3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source))
            ' The returned V50 collection comes from the last step. No collection is supplied by
            ' the caller.
            Return V4.DataConvertv5211.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertList(tempSource)
        End Function

#Region "V31 -> Lớp mới trong V40"

        ''' <summary>
        ''' Chuyển đổi dữ liệu
        ''' </summary>
        ''' <param name="source">Thuộc tính nguồn</param>
        ''' <returns>Thông tin sau khi chuyển đổi</returns>
        ''' <remarks>U2U</remarks>
        ''' <history>
        '''     [Creat]     26/08/2008 Created
        ''' </history>
        Public Shared Function ConvertLunchTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As V4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch time settings follow the same three-step order, with both intermediate objects
            ' created fresh from Nothing targets.
            Dim tempSource As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            Dim tempDes As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(tempSource, Nothing)
            Return V4.DataConvertv5211.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertLunchTime(tempDes, dest)
        End Function
        ''' <summary>
        ''' Chuyển đổi dữ liệu
        ''' </summary>
        ''' <param name="source">Thuộc tính nguồn</param>
        ''' <returns>Thông tin sau khi chuyển đổi</returns>
        ''' <remarks>U2U</remarks>
        ''' <history>
        '''     [Creat]     26/08/2008 Created
        ''' </history>
        Public Shared Function ConvertOverTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                                ByRef dest As V4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime) As V4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Overtime uses the identical chain, and dest is handed to the V30toV50 step alone.
            Dim tempSource As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            Dim tempDes As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(tempSource, Nothing)
            Return V4.DataConvertv5211.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertOverTime(tempDes, dest)
        End Function

#End Region
#End Region

    End Class

End Namespace
