' Converts weekly timer settings, their settings list and their lunch-time and over-time
' parameters from the V30 model to the V20 model via the V23 model. Unlike the other V30-to-V20
' converters in this document, the item-level methods create a V20 destination when the caller
' passes Nothing. They do this after the V30-to-V23 step, so the V23-to-V20 step always receives
' an object to fill. The list method has no destination and only chains the two list converters.
Imports DRADEVIO.bt.psa.v2

Namespace V30toV20.Admin
Public Class CWeeklyTimer

#Region "ConvertItem"
    Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer

      Dim v30CWeeklyTimer As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = source
      Dim v23CWeeklyTimer As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing

      v23CWeeklyTimer = v4.DataConvertV61.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(v30CWeeklyTimer, Nothing)
      ' Because dest is ByRef, the object created here is also left in the caller's variable. A
      ' caller that passed Nothing therefore holds the new instance through dest even before using
      ' the return value.
      If dest Is Nothing Then
        dest = New v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
      End If

      Return DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(v23CWeeklyTimer, dest)
    End Function
#End Region

#Region "ConvertList"
    ''' <summary>
    ''' No destination is involved here, so nothing is pre-created; the V23 settings collection
    ''' built first is handed whole to the V23-to-V20 ConvertList.
    ''' </summary>
    Public Overloads Shared Function ConvertList(ByVal sourceList As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

      Dim v23WeeklyTimerSettingCollection As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = v4.DataConvertV61.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(sourceList)

      Return DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(v23WeeklyTimerSettingCollection)
    End Function
#End Region

#Region "ConvertLunchTime"
    ''' <summary>
    ''' Lunch-time conversion uses the CWeeklyTimer converters of both steps and the same
    ''' create-if-Nothing rule for dest.
    ''' </summary>
    Public Shared Function ConvertLunchTime(ByVal source As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime

      Dim v30CLunchTime As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = source
      Dim v23CLunchTime As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing

      v23CLunchTime = v4.DataConvertV61.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(v30CLunchTime, Nothing)

      If dest Is Nothing Then
        dest = New v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
      End If

      Return DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(v23CLunchTime, dest)
    End Function
#End Region

#Region "ConvertOverTime"
    ''' <summary>
    ''' Over-time conversion keeps the same order: convert to V23, create dest if it is Nothing,
    ''' then fill it in the V23-to-V20 step.
    ''' </summary>
    Public Shared Function ConvertOverTime(ByVal source As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime

      Dim v30COverTime As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = source
      Dim v23COverTime As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing

      v23COverTime = v4.DataConvertV61.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(v30COverTime, Nothing)

      If dest Is Nothing Then
        dest = New v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
      End If

      Return DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(v23COverTime, dest)
    End Function
#End Region

  End Class
End Namespace
