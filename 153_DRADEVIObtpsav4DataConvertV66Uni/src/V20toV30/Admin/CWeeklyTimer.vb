' Converts weekly-timer settings from V20 to V30. This covers single timer items, timer-setting
' collections, lunch time and overtime. Each method makes the same two-step pass: the V20toV23
' CWeeklyTimer converter produces a V23 object, and the matching V23toV30 method turns that into
' V30. The methods share no state and may be called in any order. The ByRef dest arguments are
' forwarded only to the second step, so what lands in dest is decided by the V23toV30 converter.
Namespace V20toV30.Admin
    Public Class CWeeklyTimer

#Region "要素をV20からV30に変換"
        ''' <summary>
        ''' 要素をV20からV30に変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Overloads Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            ' V20 to V23 
            Dim oSource As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer = source
            ' The V23 item is taken from ConvertItem's return value, because the holder passed in
            ' is Nothing. The V30 result and any change to dest come from the V23toV30
            ' ConvertItem.
            Dim oOutdataV23 As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            oOutdataV23 = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(oSource, oOutdataV23)
            Return DataConvertV66.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(oOutdataV23, dest)
        End Function
#End Region

#Region "コレクションをV20からV30に変換"
        ''' <summary>
        ''' コレクションをV20からV30に変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Overloads Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' V20 to V23 
            Dim oOutdataV23 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)
            ' The collection is converted as a whole. The first call returns a V23 settings
            ' collection, and the second builds and returns the V30 collection from it.
            Return DataConvertV66.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(oOutdataV23)
        End Function
#End Region

#Region "昼休み時間をV20からV30に変換"
        ''' <summary>
        ''' 昼休み時間をV20からV30に変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Overloads Public Shared Function ConvertLunchTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' V20 to V23 
            Dim oSource As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime = source
            ' The lunch-time values follow the same route. The V20toV23 ConvertLunchTime result
            ' feeds the V23toV30 ConvertLunchTime, which receives dest and supplies the returned
            ' object.
            Dim oOutdataV23 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            oOutdataV23 = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(oSource, oOutdataV23)
            Return DataConvertV66.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(oOutdataV23, dest)
        End Function
#End Region

#Region "残業時間をV20からV30に変換"
        ''' <summary>
        ''' 残業時間をV20からV30に変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Overloads Public Shared Function ConvertOverTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            ' V20 to V23 
            Dim oSource As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime = source
            ' Overtime uses the same two-step pattern. The V23 object returned by the first
            ' converter is passed along with dest, and the V30 overtime object from the second
            ' converter is returned.
            Dim oOutdataV23 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            oOutdataV23 = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(oSource, oOutdataV23)
            Return DataConvertV66.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(oOutdataV23, dest)
        End Function
#End Region

    End Class
End Namespace
