' Converts V62 weekly-timer settings, their setting lists, and the lunch-time and over-time
' parameters into the V20 model. Every method chains the V62→V30, V30→V23 and V23→V20 converters,
' giving the two inner stages Nothing as destination. Before the last stage, the three single-item
' methods create an empty V20 object when dest is Nothing. That stage therefore always writes into
' an existing object. Because dest is ByRef, the caller's variable then refers to that object too.
Imports DRADEVIO.bt.psa
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataConvertV62

Namespace  V62toV20.Admin
Public Class CWeeklyTimer

#Region "Weekly Timer Class"
    Public Overloads Shared Function ConvertItem(ByVal source As _
        DataObjectV62.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As _
        DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
        Dim weekTimerV20Item As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = DataConvertV62.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem( _
         DataConvertV62.UnityToUnity.V62toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing),Nothing)
        
        ' The new V20 object is made here rather than in the V23→V20 stage; a caller-supplied dest
        ' is reused as it is.
        If dest Is Nothing Then
            dest = New DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(weekTimerV20Item, dest)
    End Function
    ''' <summary>
    ''' No destination handling is needed here, because the V23→V20 ConvertList creates the list
    ''' that is returned.
    ''' </summary>
    Public Overloads Shared Function ConvertList(ByVal sourceList As _
        DataObjectV62.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As _
        DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim WeekTimerList As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = DataConvertV62.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList( _
            DataConvertV62.UnityToUnity.V62toV30.Admin.CWeeklyTimer.ConvertList(sourceList))
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(WeekTimerList)
    End Function
    Public Overloads Shared Function ConvertLunchTime(ByVal source As _
        DataObjectV62.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As _
        DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
        ' Same pattern as ConvertItem, applied to the lunch-time parameter alone.
        Dim lunchTimev20Item As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = DataConvertV62.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime( _
            DataConvertV62.UnityToUnity.V62toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing),Nothing)
        
        If dest Is Nothing Then
            dest = New DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(lunchTimev20Item, dest)
    End Function

    ''' <summary>
    ''' Over-time is handled like lunch time: it goes through V30 and V23 and is then written into
    ''' dest, which is created here if the caller passed Nothing.
    ''' </summary>
    Public Overloads Shared Function ConvertOverTime(ByVal source As _
        DataObjectV62.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As _
        DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
        Dim overTimev20Item As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = DataConvertV62.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime( _
           DataConvertV62.UnityToUnity.V62toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing),Nothing)
        
        If dest Is Nothing Then
            dest = New DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(overTimev20Item, dest)
    End Function

#End Region
End Class

End Namespace
