Option Strict On
Option Explicit On
Namespace V20toV322.Admin
    ''' <summary>
    '''     CWeeklyTimer list v22 object
    ''' </summary>
    ''' <remarks>
    '''     Define a CWeeklyTimer list object for psa-v4.22,
    '''     based on CWeeklyTimer list of psa-v4.0
    ''' </remarks>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' convert from V2 object to V322 object
        ''' </summary>
        ''' <param name="source">V20 object</param>
        ''' <returns>V322 object</returns>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v4.DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV322.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim V23Obj As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim v40Obj As v4.DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The intermediate V23 and V40 timers are always built fresh by passing Nothing. The
            ' caller's dest reaches only the V40 to V322 step.
            V23Obj = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            'V23 -> V40
            v40Obj = v4.DataConvertV345.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertItem(V23Obj, Nothing)
            'V40 -> V322
            dest = v4.DataConvertV345.UnityToUnity.V40toV322.Admin.CWeeklyTimer.ConvertItem(v40Obj, dest)
            ' Unlike the sibling converters, this method also assigns the final result to dest.
            ' The caller's variable therefore always refers to the returned object afterwards,
            ' even if the last step created a new one.
            Return dest
        End Function 'ConvertItem


        ''' <summary>
        ''' convert from V2 object to V322 list, adding new object to list
        ''' </summary>
        ''' <param name="source">V20 object</param>
        ''' <returns>V322 object</returns>
        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim result As v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim V23Obj As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim V40obj As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Setting collections follow the same V20, V23, V40, V322 order. Each step's output
            ' type is the next step's input, so the calls cannot be reordered.
            V23Obj = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)
            V40obj = v4.DataConvertV345.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertList(V23Obj)
            result = v4.DataConvertV345.UnityToUnity.V40toV322.Admin.CWeeklyTimer.ConvertList(V40obj)
            Return result
        End Function 'ConvertList

        ''' <summary>
        ''' convert CLunchTime from V20 object
        ''' </summary>
        ''' <param name="source"> V20 object</param>
        ''' <param name="dest">V322 object</param>
        ''' <returns>V322 object</returns>
        Public Shared Function ConvertLunchTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim V23Obj As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim v40Obj As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch time is converted on its own through the same three steps. dest is given only
            ' to the last one and is not reassigned in this method, so use the return value.
            V23Obj = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            'V23 -> V40
            v40Obj = v4.DataConvertV345.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertLunchTime(V23Obj, Nothing)
            'V40 -> V322
            Return v4.DataConvertV345.UnityToUnity.V40toV322.Admin.CWeeklyTimer.ConvertLunchTime(v40Obj, dest)
        End Function 'ConvertLunchTime

        ''' <summary>
        ''' Convert ConvertOverTime from V20 object
        ''' </summary>
        ''' <param name="source">V20 object</param>
        ''' <param name="dest"> V322 object</param>
        ''' <returns> V322 object</returns>
        Public Shared Function ConvertOverTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV322.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim V23Obj As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim v40Obj As v4.DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Over time uses the same chain. The intermediate objects are new on each call, so
            ' changes made to them never reach the caller.
            V23Obj = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            'V23 -> V40
            v40Obj = v4.DataConvertV345.UnityToUnity.V23toV40.Admin.CWeeklyTimer.ConvertOverTime(V23Obj, Nothing)
            'V40 -> V322
            Return v4.DataConvertV345.UnityToUnity.V40toV322.Admin.CWeeklyTimer.ConvertOverTime(v40Obj, dest)
        End Function 'ConvertOverTime

    End Class 'CWeeklyTimer
End Namespace
