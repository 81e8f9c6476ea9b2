Imports cs = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter
Imports da = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent
Imports ac = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter
Imports act = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports app = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports v30 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin
Imports DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV23.Admin
Namespace V30toV20.Admin
''' <summary>
''' WeeklyTimer Convert from Unity common model to V2.0 model
''' </summary>
''' <remarks></remarks>
Public Class CWeeklyTimer

    ''' <summary>
    ''' Cast from v3.0 to V2.0 of WeeklyTimer object 
    ''' </summary>
    ''' <param name="source">Source object to convert</param>
    ''' <returns>V2.0 object converted</returns>
    ''' <remarks></remarks>
    Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) _
    As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
        ' temp fills the ByRef dest of the V30 to V23 step. The intermediate object is taken from
        ' the return value, not from temp.
        Dim temp As act.CWeeklyTimer = Nothing
        Dim result As act.CWeeklyTimer = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(source, temp)
        ' dest is created here before the V23 to V20 step. Because dest is ByRef, a caller that
        ' passed a Nothing variable gets this new object back in it.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        Return v30.CWeeklyTimer.ConvertItem(result, dest)
    End Function

    ''' <summary>
    ''' Cast from v3.0 to V2.0 WeeklyTimerSettingCollection object
    ''' </summary>
    ''' <param name="sourceList">Source list to convert</param>
    ''' <returns>V2.0 object converted</returns>
    ''' <remarks></remarks>
    Overloads Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
    As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' The list converter has no dest, so the result is always the collection returned by the
        ' V23 to V20 step.
        Return v30.CWeeklyTimer.ConvertList( _
        DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(sourceList))
    End Function

    ''' <summary>
    '''  Cast from V30 to V20 LunchTime object 
    ''' </summary>
    ''' <param name="source">V30 object to convert </param>
    ''' <returns>V20 object converted</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
    As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' Same pattern as ConvertItem: the V23 lunch time is a temporary made from the V30 source
        ' without a caller-supplied dest.
        Dim temp As act.Parameter.CLunchTime = Nothing
        Dim result As act.Parameter.CLunchTime = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, temp)
        ' Creating dest here means the V23 to V20 step always gets an object. It also means the
        ' caller's variable is filled even when it was Nothing.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If
        Return v30.CWeeklyTimer.ConvertLunchTime(result, dest)
    End Function

    ''' <summary>
    ''' Cast from V30 to V20 OverTime object
    ''' </summary>
    ''' <param name="source">V30 object to convert </param>
    ''' <returns>V20 object converted</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) _
    As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
        ' The over-time settings follow the same two hops, with a fresh V23 temporary in between.
        Dim temp As act.Parameter.COverTime = Nothing
        Dim result As act.Parameter.COverTime = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(source, temp)
        ' As for lunch time, a Nothing dest is replaced with a new V20 object, and the caller sees
        ' that object through ByRef.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        Return v30.CWeeklyTimer.ConvertOverTime(result, dest)
    End Function
End Class
End Namespace
