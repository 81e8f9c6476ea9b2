' Converts V50 weekly timer, lunch time and overtime settings to V20 through V30 and V23. Each
' single-item method first builds the V23 object from new intermediates. It then creates dest when
' it is Nothing before the V23 to V20 step, so that step always gets an object to fill. Because
' dest is ByRef, the caller's variable also receives it.
Namespace V50toV20.Admin
Public Class CWeeklyTimer
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
        ' Both intermediate steps receive Nothing as dest, so they produce new V30 and V23 objects
        ' that are not kept after this call.
        Dim oV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = V30toV23.Admin.CWeeklyTimer.ConvertItem(V50toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing)
        ' Creating dest here means the final step always writes into a real object, and the ByRef
        ' parameter hands it back to the caller.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer()
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(oV23, dest)
    End Function

    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' Lists pass through the same three steps with no destination, so each step returns a new
        ' collection.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(V30toV23.Admin.CWeeklyTimer.ConvertList(V50toV30.Admin.CWeeklyTimer.ConvertList(sourceList)))
    End Function

    ''' <summary>
    ''' For Customization SC-E-restrictex-001.
    ''' </summary>
    ''' <param name="source">source</param>
    ''' <param name="dest">dest</param>
    ''' <returns>Return</returns>
    ''' <remarks>2012.04.03 Customization.</remarks>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' Lunch time follows the same pattern as ConvertItem: new V30 and V23 objects, then dest
        ' is created if needed before the last step.
        Dim oV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(V50toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing)
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime()
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(oV23, dest)
    End Function

    ''' <summary>
    ''' For Customization SC-E-restrictex-001.
    ''' </summary>
    ''' <param name="source">source</param>
    ''' <param name="dest">dest</param>
    ''' <returns>Return</returns>
    ''' <remarks>2012.04.03 Customization.</remarks>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
        ' Overtime uses the same chain and dest handling as lunch time.
        Dim oV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = V30toV23.Admin.CWeeklyTimer.ConvertOverTime(V50toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing)
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime()
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(oV23, dest)
    End Function
End Class
End Namespace
