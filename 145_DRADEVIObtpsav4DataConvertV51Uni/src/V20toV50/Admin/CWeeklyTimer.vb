' Converts v2 weekly timer data to v5.0 by passing each object through v2.3 and v3.0 converters in
' turn: the timer itself, its setting collection, and its lunch time and overtime parameters. Each
' method keeps the order V20toV23, then V23toV30, then V30toV50, since each stage's input type is
' what the previous stage returns. Nothing is stored between calls.
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV3 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports V30Convert = DRADEVIO.bt.psa.v3.DataConvertV30
Imports V50 = DRADEVIO.bt.psa.v4.DataConvertV51

Namespace V20toV50.Admin
''' <summary>Class cWeeklyTimer</summary>
Public Class CWeeklyTimer

    ''' <summary>
    ''' The v2.3 and v3.0 locals start as Nothing and are handed to their own producing stage as the
    ''' destination, then replaced by the object that stage returns. The caller's dest is used only
    ''' by the V30toV50 stage, and that stage's return value is what the caller receives.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV2.Device.AdminSetting.Permanent.cWeeklyTimer, _
                                     ByRef dest As DataObjectV50.Device.AdminSetting.Permanent.cWeeklyTimer) _
                                     As DataObjectV50.Device.AdminSetting.Permanent.cWeeklyTimer
        Dim objcWeeklyTimerV23 As DataObjectV23.Device.AdminSetting.Permanent.cWeeklyTimer = Nothing
        Dim objcWeeklyTimerV30 As DataObjectV3.Device.AdminSetting.Permanent.cWeeklyTimer = Nothing
        Dim objcWeeklyTimerV50 As DataObjectV50.Device.AdminSetting.Permanent.cWeeklyTimer = Nothing

        ' The class is written cWeeklyTimer here and CWeeklyTimer elsewhere. Visual Basic names
        ' are case-insensitive, so both refer to the same class.
        objcWeeklyTimerV23 = DataConvertV23.UnityToUnity.V20toV23.Admin.cWeeklyTimer.ConvertItem(source, objcWeeklyTimerV23)
        objcWeeklyTimerV30 = V30Convert.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(objcWeeklyTimerV23, objcWeeklyTimerV30)
        objcWeeklyTimerV50 = V50.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertItem(objcWeeklyTimerV30, dest)

        Return objcWeeklyTimerV50
    End Function

    ''' <summary>
    ''' The setting collection is converted stage by stage with no destination at any step, so each
    ''' stage builds its own collection and only the final v5.0 collection is returned. A Nothing
    ''' result from one stage is passed unchecked to the next.
    ''' </summary>
    Public Overloads Shared Function ConvertList(ByVal source As DataObjectV2.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim objCWeeklyTimersettingColV23 As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim objCWeeklyTimersettingColV30 As DataObjectV3.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim objCWeeklyTimersettingColV50 As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        objCWeeklyTimersettingColV23 = DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)
        objCWeeklyTimersettingColV30 = V30Convert.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(objCWeeklyTimersettingColV23)
        objCWeeklyTimersettingColV50 = V50.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertList(objCWeeklyTimersettingColV30)

        Return objCWeeklyTimersettingColV50
    End Function

    ''' <summary>
    ''' Lunch time follows the same three-stage chain as ConvertItem. The v5.0 local has no
    ''' initialiser but is assigned by the last call before it is returned.
    ''' </summary>
    Public Overloads Shared Function ConvertLunchTime(ByVal source As DataObjectV2.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                      ByRef dest As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                                      As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime

        Dim objCLunchTimeV23 As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
        Dim objCLunchTimeV30 As DataObjectV3.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
        Dim objCLunchTimeV50 As DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime

        objCLunchTimeV23 = DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, objCLunchTimeV23)
        objCLunchTimeV30 = V30Convert.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(objCLunchTimeV23, objCLunchTimeV30)
        objCLunchTimeV50 = V50.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertLunchTime(objCLunchTimeV30, dest)

        Return objCLunchTimeV50

    End Function

    ''' <summary>
    ''' Overtime parameters go through the CWeeklyTimer converters of all three libraries. Only the
    ''' V30toV50 stage sees the caller's dest, and its result is returned unchanged.
    ''' </summary>
    Public Overloads Shared Function ConvertOverTime(ByVal source As DataObjectV2.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                              ByRef dest As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                              As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime

        Dim objCOverTimeV23 As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
        Dim objCOverTimeV30 As DataObjectV3.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
        Dim objCOverTimeV50 As DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime

        objCOverTimeV23 = DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, objCOverTimeV23)
        objCOverTimeV30 = V30Convert.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(objCOverTimeV23, objCOverTimeV30)
        objCOverTimeV50 = V50.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertOverTime(objCOverTimeV30, dest)

        Return objCOverTimeV50
    End Function
End Class
End Namespace
