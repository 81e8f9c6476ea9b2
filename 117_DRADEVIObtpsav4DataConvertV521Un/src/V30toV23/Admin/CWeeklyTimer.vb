' Converts weekly-timer admin settings from the V30 data objects to the V23 ones by handing each
' call to the matching V30toV23 converter in DataConvertV30. The item, lunch-time and overtime
' methods first make sure a destination object exists, so the delegate gets a non-null target.
' Because dest is ByRef, the caller's variable sees that new object. The list method passes the
' collection straight through. The class holds no fields, so the methods can be called in any
' order.
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30

Namespace V30toV23.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            ' A Nothing destination is replaced with a new V23 object, and since dest is ByRef the
            ' caller's variable now refers to it too; an existing object is passed on as is.
            If (dest Is Nothing) Then
                dest = New DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            ' The result is whatever the delegate returns; this method does not check that it is
            ' the same instance as dest.
            Return DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' No destination parameter and no null handling: the returned collection comes from the
        ''' delegate alone.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(sourceList)
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Same rule as the item converter: a Nothing destination becomes a new V23 lunch-time
            ' object that the caller also sees.
            If (dest Is Nothing) Then
                dest = New DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            Return DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
        End Function
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            ' A Nothing destination becomes a new V23 overtime object before the delegate runs.
            If (dest Is Nothing) Then
                dest = New DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            Return DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
        End Function
    End Class
End Namespace
