Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter

' 20141208 Modify -->
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter
' 20141208 Modify <--

Namespace V20toV30.Admin
''' <summary>
''' Class Convertion V20 to V30
''' </summary>
''' <remarks>
''' <para>Create 2013/03/11</para>
''' </remarks>
Public Class CWeeklyTimer

    ''' <summary>
    ''' Create a item from V20 to V30
    ''' </summary>
    ''' <param name="source">CWeeklyTimer - object source</param>
    ''' <param name="dest">ref CWeeklyTimer - Object to fill</param>
    ''' <returns>CWeeklyTimer</returns>
    ''' <remarks>
    ''' <para>Created 2013/06/08</para>
    ''' </remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                       ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
        '--> Deja que DataConvertV23 resuelva todo (mas Juntas)
        '--> Convert V20 to V23
        Dim iSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
        ' Two hops, V20 to V23 and then V23 to V30. Nothing is passed as the V23 destination, so
        ' only the returned intermediate object reaches the second step. dest is passed ByRef into
        ' the V30 step, which may fill it or replace it.
        iSource = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
        '--> Convert V23 a V30
        Return V23toV30.Admin.CWeeklyTimer.ConvertItem(iSource, dest)

    End Function

    ''' <summary>
    ''' Convert List of object V20 to V30
    ''' </summary>
    ''' <param name="source">CWeeklyTimerSettingCollection</param>
    ''' <returns>CWeeklyTimerSettingCollection</returns>
    ''' <remarks>
    ''' <para>Create 2013/06/08</para>
    ''' </remarks>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        '--> Deja que DataConvertV23 resuelva todo (mas Juntas)
        '--> Convert V20 to V23
        Dim iSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' The setting collection is converted whole in each hop, with no destination argument. The
        ' caller always gets a collection built by the V23-to-V30 layer, not one it supplied.
        iSource = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)
        '--> Convert V23 a V30
        Return V23toV30.Admin.CWeeklyTimer.ConvertList(iSource)

    End Function

    ''' <summary>
    ''' Create a item from V20 to V30
    ''' </summary>
    ''' <param name="source">CLunchTime - object source</param>
    ''' <param name="dest">ref CLunchTime - Object to fill</param>
    ''' <returns>CLunchTime</returns>
    ''' <remarks>
    ''' <para>Created 2013/06/08</para>
    ''' </remarks>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                            ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
        '--> Deja que DataConvertV23 resuelva todo (mas Juntas)
        '--> Convert V20 to V23
        Dim iSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' The lunch time part is converted on its own, outside ConvertItem, through the same two
        ' hops. Nothing is passed as the V23 destination; the caller's dest is used only in the
        ' final step.
        iSource = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
        '--> Convert V23 a V30
        Return V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(iSource, dest)

    End Function

    ''' <summary>
    ''' Create a item from V20 to V30
    ''' </summary>
    ''' <param name="source">COverTime - object source</param>
    ''' <param name="dest">ref COverTime - Object to fill</param>
    ''' <returns>COverTime</returns>
    ''' <remarks>
    ''' <para>Created 2013/06/08</para>
    ''' </remarks>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
        '--> Deja que DataConvertV23 resuelva todo (mas Juntas)
        '--> Convert V20 to V23
        Dim iSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
        ' The same two-hop pattern as ConvertLunchTime, applied to the overtime part. Keep the V23
        ' call before the V30 call, because the V30 converter only accepts V23 types.
        iSource = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
        '--> Convert V23 a V30
        Return V23toV30.Admin.CWeeklyTimer.ConvertOverTime(iSource, dest)
    End Function

End Class
End Namespace
