' Converts V30 weekly timer settings to the V41 model by forwarding each call to the CWeeklyTimer
' converter in the DataConvertV41 library's V30toV41.Admin namespace. ConvertItem covers the whole
' timer and ConvertList the collection of timer settings. ConvertLunchTime and ConvertOverTime
' cover the two time parameter objects. None of them adds logic, so behaviour on Nothing or on an
' existing target is whatever the delegate does.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter

Namespace V30toV41.Admin
    Public Class CWeeklyTimer
        Public Sub New()
        End Sub

        ''' <summary>
        ''' アイテムの変換
        ''' </summary>
        ''' <param name="source">変換元 ClassV30</param>
        ''' <param name="dest">変換後 ClassV41</param>
        ''' <returns>変換後 ClassV41</returns>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                                     ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer
            ' dest is ByRef and forwarded ByRef, so a target created by the delegate reaches the
            ' caller's variable as well as the return value.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV41.Admin.CWeeklyTimer.ConvertItem(source, dest)
        End Function
        ''' <summary>
        ''' CWeeklyTimerSettingCollectionの変換
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換後</returns>
        Public Overloads Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Takes only the source collection; no target is passed in, and the V41 collection
            ' comes back as the return value.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV41.Admin.CWeeklyTimer.ConvertList(sourceList)
        End Function
        ''' <summary>
        ''' CLunchTimeの変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換後</param>
        ''' <returns>変換後</returns>
        Public Overloads Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                          ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Same pass-through shape as ConvertItem, applied to the lunch time part with its
            ' target forwarded by reference.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV41.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
        End Function
        ''' <summary>
        ''' COverTimeの変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換後</param>
        ''' <returns>変換後</returns>
        Public Overloads Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                                         ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Same pass-through shape as ConvertItem, applied to the overtime part with its target
            ' forwarded by reference.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV41.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
        End Function

    End Class
End Namespace
