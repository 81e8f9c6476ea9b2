Option Strict Off
Option Explicit On
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V30toV23.Admin
    ''' <summary>
    ''' V30-to-V23 front for weekly timer data. Each method forwards to the V30 conversion library,
    ''' which does the field mapping.
    ''' </summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Convert CWeeklytimer from V30 to V23
        ''' </summary>
        ''' <param name="source">Item by CWeeklytimer type V30</param>
        ''' <param name="dest">Item by type CWeeklytimer type V23</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            ' A missing destination is created here. Because dest is ByRef, the caller's variable
            ' then holds this new instance as well as the return value.
            If dest Is Nothing Then
                dest = New DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            Return DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Covert collection CWeeklyTimer from V30 to V23
        ''' </summary>
        ''' <param name="sourceList">List of CWeeklyTimer's V30</param>
        ''' <returns>List of CWeeklyTimer's V23</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' No destination is prepared for lists, so the returned collection comes straight from
            ' the library call.
            Return DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(sourceList)
        End Function

        ''' <summary>
        ''' Convert Lunchtime from V30 to V23
        ''' </summary>
        ''' <param name="source">Item lunch by type V30</param>
        ''' <param name="dest">Item lunch by type V23</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' As in ConvertItem, a Nothing dest is replaced before delegating, so the library
            ' always receives an instance.
            If dest Is Nothing Then
                dest = New DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            Dim objTemp As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
            Return objTemp
        End Function

        ''' <summary>
        ''' Convert Overtime from V30 to V23
        ''' </summary>
        ''' <param name="source">Item Overtime by type V30</param>
        ''' <param name="dest">Item Overtime by type V23</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            If dest Is Nothing Then
                dest = New DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            ' The library's result is what gets returned, so callers should use the return value
            ' rather than rely on dest alone.
            Dim objTemp As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
            Return objTemp

        End Function

    End Class

End Namespace
