' Converts IP filtering settings and weekly timer settings, including the lunch-time and overtime
' parts, from the V30 model to the V20 model. Every method routes its data through the V23 model.
' The V30toV23 converter builds a V23 object, with Nothing passed as its destination, and the
' V23-to-V20 converter from DataConvertV23 then produces the V20 result. The two classes share no
' state, so their methods can be called in any order.
Option Strict On
Option Explicit On

Namespace V30toV20.Admin
  Public Class CIPFiltering
    Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As v2.DataObject.Device.AdminSetting.Network.CIPFiltering
      Dim convertTo As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
      ' Unlike the weekly-timer methods below, dest is passed on exactly as given, even when it is
      ' Nothing.
      convertTo = v4.DataConvertV51.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(source, Nothing)
      ConvertItem = v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(convertTo, dest)
    End Function

    ''' <summary>
    ''' Converts a single filtering address range object to V23 and then to V20, and returns
    ''' whatever the second step returns.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
      Dim destList1 As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
      destList1 = v4.DataConvertV51.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceList)
      ConvertList = v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(destList1)
    End Function
  End Class
  Public Class CWeeklyTimer
    Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
      Dim convertTo As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
      convertTo = v4.DataConvertV51.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
      ' When the caller passes Nothing, a new V20 weekly timer is created here. Because dest is
      ' ByRef, the caller's variable then refers to that object, which is handed to the V23-to-V20
      ' step.
      If dest Is Nothing Then
        dest = New v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
      End If
      ConvertItem = v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(convertTo, dest)
    End Function

    Public Shared Function ConvertList(ByVal sourceList As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
      Dim destList1 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
      destList1 = v4.DataConvertV51.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(sourceList)
      ConvertList = v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(destList1)
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
      Dim convertTo As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
      convertTo = v4.DataConvertV51.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
      ' The rule from ConvertItem applies here too: a Nothing dest is replaced by a new V20
      ' lunch-time object, and the caller also receives it through the ByRef parameter.
      If dest Is Nothing Then
        dest = New v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
      End If
      ConvertLunchTime = v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(convertTo, dest)
    End Function

    Public Shared Function ConvertOverTime(ByVal source As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
      Dim convertTo As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
      convertTo = v4.DataConvertV51.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
      ' The overtime conversion follows the same pattern, so a V20 destination always exists
      ' before the V23-to-V20 step runs.
      If dest Is Nothing Then
        dest = New v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
      End If
      ConvertOverTime = v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(convertTo, dest)
    End Function

  End Class
End Namespace
