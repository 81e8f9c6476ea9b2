' Converts weekly-timer data from the v2 model to V401: the timer item, its setting collection,
' and its lunch-time and overtime parameters. Each method is a single pass-through to the method
' of the same name on the V20toV401 CWeeklyTimer converter of DataConvertV401, with no V23 or V30
' intermediate. Nothing is cached between calls, so the methods are independent of each other and
' of call order. Every result comes back exactly as the converter returned it.
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V20toV401.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Weekly timer項目
        ''' </summary>
        ''' <param name="source">更新前</param>
        ''' <param name="dest">更新後項目</param>
        ''' <remarks>変換後項目無しの場合はNothing</remarks>
        ''' <history>        
        ''' No.    日付          Name   Comment 
        ''' --------------------------------------------------------------------
        ''' 001    2011-20-07    PSA    CH22対応
        ''' </history>
        Public Overloads Shared Function ConvertItem(source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer,
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer _
                                                ) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim result As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer
            ' dest is ByRef and forwarded as is, so an object the converter assigns to it reaches
            ' the caller. The return value is passed back unchanged, so a Nothing from the
            ' converter reaches the caller too.
            result = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.Admin.CWeeklyTimer.ConvertItem(source, dest)
            Return result
        End Function


        ''' <summary>
        ''' Weekly timer項目
        ''' </summary>
        ''' <param name="source">更新前</param>
        ''' <remarks>変換後項目無しの場合はNothing</remarks>
        ''' <history>        
        ''' No.    日付          Name   Comment 
        ''' --------------------------------------------------------------------
        ''' 001    2011-20-07    PSA    CH22対応
        ''' </history>
        Public Overloads Shared Function ConvertList(source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim result As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The setting collection needs no destination and comes back exactly as the converter
            ' returns it, Nothing included.
            result = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.Admin.CWeeklyTimer.ConvertList(source)
            Return result
        End Function


        ''' <summary>
        ''' lunch time項目
        ''' </summary>
        ''' <param name="source">更新前</param>
        ''' <param name="dest">更新後項目</param>
        ''' <remarks>変換後項目無しの場合はNothing</remarks>
        ''' <history>        
        ''' No.    日付          Name   Comment 
        ''' --------------------------------------------------------------------
        ''' 001    2011-20-07    PSA    CH22対応
        ''' </history>
        Public Overloads Shared Function ConvertLunchTime(source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime,
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                                ) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim result As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch time goes through ConvertLunchTime of the same converter. dest is ByRef and
            ' follows the same rule as in ConvertItem, so the caller can read the result either
            ' from dest or from the return value.
            result = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
            Return result
        End Function


        ''' <summary>
        ''' over time項目
        ''' </summary>
        ''' <param name="source">更新前</param>
        ''' <param name="dest">更新後項目</param>
        ''' <remarks>変換後項目無しの場合はNothing</remarks>
        ''' <history>        
        ''' No.    日付          Name   Comment 
        ''' --------------------------------------------------------------------
        ''' 001    2011-20-07    PSA    CH22対応
        ''' </history>
        Public Overloads Shared Function ConvertOverTime(source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime,
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime _
                                                ) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim result As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Overtime goes through ConvertOverTime with dest forwarded ByRef, and the result is
            ' returned without checks.
            result = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V20toV401.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
            Return result
        End Function

    End Class
End Namespace
