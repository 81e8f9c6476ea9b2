' Converts the weekly timer schedule and its lunch-time and overtime parameters from V23 to V41.
' Each Shared method runs the same two steps. First, the matching V23toV30 method in
' v3.DataConvertV30 produces a V30 object from the source, with Nothing passed as its destination.
' Then the corresponding V30toV41 method turns that into the V41 result. No fields are shared and
' no call order is required; the V30 value built in between is local to one call.
#Region "using"
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter
#End Region

Namespace V23toV41.Admin
Public Class CWeeklyTimer

#Region "変換処理"

    ''' <summary>
    ''' CWeeklyTimeの変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                                                As v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer

        ' Both locals start as Nothing and are each assigned exactly once below; the method
        ' returns the second stage's object as is.
        Dim workItem As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
        Dim destItem As v4.DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing

        workItem = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
        ' dest is ByRef, but a replacement object from this call reaches the caller only if the
        ' V30toV41 method also declares it ByRef, so callers should rely on the return value.
        destItem = v4.DataConvertV41.UnityToUnity.V30toV41.Admin.CWeeklyTimer.ConvertItem(workItem, dest)

        Return destItem

    End Function

    ''' <summary>
    ''' CWeeklyTimeSetting変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                                            As v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' No destination collection is taken: the V23 setting collection becomes a V30 collection,
        ' and the V41 collection returned is whatever the V30toV41 ConvertList builds from it.
        Dim workList As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = _
                    v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)
        Dim destList As v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = _
                    v4.DataConvertV41.UnityToUnity.V30toV41.Admin.CWeeklyTimer.ConvertList(workList)

        Return destList

    End Function

    ''' <summary>
    ''' CLunchTimeの変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                                                    As v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime

        Dim workParameter As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
        Dim destParameter As v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing

        ' The lunch-time parameter follows the same path as the timer itself, with the caller's
        ' dest passed only to the V41 stage below.
        workParameter = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)

        destParameter = v4.DataConvertV41.UnityToUnity.V30toV41.Admin.CWeeklyTimer.ConvertLunchTime(workParameter, dest)

        Return destParameter

    End Function

    ''' <summary>
    ''' COverTimeの変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                                                    As v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime

        Dim workParameter As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
        Dim destParameter As v4.DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing

        ' Overtime is converted the same way; if the first stage yields Nothing, what happens next
        ' is decided by the second stage, not here.
        workParameter = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
        destParameter = v4.DataConvertV41.UnityToUnity.V30toV41.Admin.CWeeklyTimer.ConvertOverTime(workParameter, dest)

        Return destParameter

    End Function

#End Region

End Class
End Namespace
