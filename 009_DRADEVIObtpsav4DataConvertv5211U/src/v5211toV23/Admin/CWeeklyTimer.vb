' Converts weekly timer settings, lunch time and overtime from the V5211 data objects to V23 by
' going through V30: each method runs the V5211-to-V30 converter, then the V30-to-V23 converter on
' its result. The lunch time and overtime methods also make sure a V23 target exists before the
' second stage. Because dest is ByRef, the caller's variable ends up referring to that object.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter


Namespace v5211toV23.Admin
Public Class CWeeklyTimer

#Region " Convert Collection "

    ''' <summary>
    ''' Convert from the unity's CWeeklyTimerSetting DataObjectV4VBD5211 structure to CWeeklyTimerSetting DataObjectV2 structure
    ''' </summary>
    ''' <param name="sourceList">The unity's CWeeklyTimerSettingCollection need to be convert</param>
    ''' <returns>The CWeeklyTimerSettingCollection DataObjectV2 structure</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' The whole collection is converted to V30 before any V23 item is made, so an exception in
        ' the first stage produces no V23 collection at all.
        objV30 = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV30.Admin.CWeeklyTimer.ConvertList(sourceList)
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(objV30)
    End Function

    Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
        objV30 = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
        ' A missing target is created here rather than left to the second stage; for example, a
        ' caller passing Nothing ends up with, in its own variable, the fresh CLunchTime that the
        ' V30-to-V23 converter receives.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(objV30, dest)
    End Function

    Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
        Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
        objV30 = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
        ' Same target creation as for lunch time, so the second stage is never handed Nothing by
        ' this method.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(objV30, dest)
    End Function

#End Region

End Class
End Namespace
