' Converts weekly timer settings, their collection, and the lunch time and overtime parameters
' from the v2 data model to the V53 model. Each value passes through three single-step converters
' in a fixed order: V20toV23, then V23toV30, then V30toV53. In the item methods only the last step
' receives the caller's dest, and the first two steps get Nothing. The class holds no state, so
' its methods can be called in any order.
Option Strict On

Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V30toV53
Namespace V20toV53.Admin
Public Class CWeeklyTimer
#Region "CWeeklyTimerSetting"
  Public Overloads  Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
    ' The innermost call runs first and turns v2 into V23; its result feeds the V23toV30 step,
    ' giving the V30 value the final step needs.
    Dim val As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing)
    
    ' Assigning to the function name sets the return value; dest is ByRef and is handed on
    ' unchanged to the V30toV53 step.
    ConvertItem = v4.DataConvertV53.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertItem(val, dest)
  End Function
  ''' <summary>
  ''' The list overload takes no dest, so the returned V53 collection is whatever the final V30toV53
  ''' step builds.
  ''' </summary>
  Public Overloads  Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
    Dim val As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source))
    
    ConvertList = v4.DataConvertV53.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertList(val)
  End Function
#End Region
  
#Region "CLunchTime"
  ''' <summary>
  ''' This follows the same three-step chain as ConvertItem, applied to a single lunch time
  ''' parameter.
  ''' </summary>
  Public Overloads  Shared Function ConvertLunchTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
    Dim val As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing)
    
    ConvertLunchTime = v4.DataConvertV53.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertLunchTime(val, dest)
  End Function
#End Region
  
#Region "COverTime"
  ''' <summary>
  ''' This follows the same three-step chain, applied to a single overtime parameter.
  ''' </summary>
  Public Overloads  Shared Function ConvertOverTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
    Dim val As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing)
    
    ConvertOverTime = v4.DataConvertV53.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertOverTime(val, dest)
  End Function
#End Region
  
End Class
End Namespace
