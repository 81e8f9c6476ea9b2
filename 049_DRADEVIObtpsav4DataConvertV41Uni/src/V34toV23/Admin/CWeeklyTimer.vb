' Converts weekly-timer settings, their setting collection, lunch time and overtime from V34
' objects to V23 objects in two hops, V34 to V30 then V30 to V23. The three single-object methods
' create the V23 object before the second hop when the caller passed Nothing, so the V30toV23 step
' always gets a real target. The collection method offers no target at either hop.
Option Strict On
Imports DRADEVIO.bt.psa.v2
Namespace V34toV23.Admin
Public Class CWeeklyTimer
    ''' <summary>UnitíInterface CWeeklyTimer </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.CWeeklyTimer, _
                              ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
        'Unity To Interface:V34toV30
        Dim destV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
        ' The V30 intermediate starts as Nothing. Only the V23 side is created in advance.
        destV30 = DataConvertV41.UnityToUnity.V34toV30.Admin.CWeeklyTimer.ConvertItem(source, destV30)
        'Interface To Unity:V30toV23
        If (dest Is Nothing) Then
            ' Because dest is ByRef, this new object also replaces the caller's Nothing. For
            ' example, a caller that passes an unset variable gets that variable back pointing at
            ' the same object handed to the converter.
            dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = DataConvertV41.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(destV30, dest)
        ' The result is what the V30toV23 step returns, which need not be the same object as dest.
        Return destV23
    End Function
    ''' <summary>UnitíInterface CWeeklyTimerSetting</summary>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        'Unity To Interface:V34toV30
        Dim destV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = DataConvertV41.UnityToUnity.V34toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
        'Interface To Unity:V30toV23
        Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = DataConvertV41.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(destV30)
        ' Nothing is created in advance here: the V30toV23 ConvertList produces its own collection
        ' from the V30 list.
        Return destV23
    End Function
    ''' <summary>UnitíInterface CLunchTime </summary>
    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                              ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
        'Unity To Interface:V34toV30
        Dim destV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
        destV30 = DataConvertV41.UnityToUnity.V34toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, destV30)
        'Interface To Unity:V30toV23
        If (dest Is Nothing) Then
            ' Same rule as ConvertItem: a Nothing dest is replaced by a new CLunchTime, which the
            ' caller also sees through the ByRef parameter.
            dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If
        Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = DataConvertV41.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(destV30, dest)
        Return destV23
    End Function
    ''' <summary>UnitíInterface COverTime </summary>
    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Permanent.Parameter.COverTime, _
                              ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
        'Unity To Interface:V34toV30
        Dim destV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
        destV30 = DataConvertV41.UnityToUnity.V34toV30.Admin.CWeeklyTimer.ConvertOverTime(source, destV30)
        'Interface To Unity:V30toV23
        If (dest Is Nothing) Then
            ' A new COverTime is created for a Nothing dest, and an existing dest is passed on as
            ' it is.
            dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = DataConvertV41.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(destV30, dest)
        Return destV23
    End Function
End Class
End Namespace
