' Converts weekly-timer admin settings from the V53 object model to the V23 model by chaining two
' converters: V53toV30 in this assembly first, then the V30toV23 converter from the V3 conversion
' library. Each item method gives the first stage a Nothing V30 destination, so the V30 object is
' only a temporary hand-off. It then creates the V23 destination when the caller passed Nothing
' and returns whatever the second stage returns. The class holds only shared functions and keeps
' no state between calls.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53
Namespace V53toV23.Admin
Public Class CWeeklyTimer

#Region "ALL_conert"
    ''' <summary>
    ''' DataObjectWorkflow to Low_Level_Web_Service
    ''' </summary>
    Public Shared Function ConvertItem( _
          ByVal source As V53.Device.AdminSetting.Permanent.CWeeklyTimer, _
          ByRef dest As V2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As V2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
        ' Despite its name, this local holds the V30 intermediate produced by the first stage, not
        ' a V23 object.
        Dim oTmpV23 As V3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
        Dim sourceV23Or30 As V53.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing

        Dim destV30 As V3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing

        sourceV23Or30 = source
        ' destV30 is Nothing, so the first stage supplies the V30 object; its return value, not
        ' destV30, is what feeds the second stage.
        oTmpV23 = V53toV30.Admin.CWeeklyTimer.ConvertItem(sourceV23Or30, destV30)
        ' dest is ByRef, so the object created here is the one the caller's variable refers to
        ' after the call, and it is the target handed to the V30toV23 stage.
        If dest Is Nothing Then
            dest = New V2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
        End If
        Return V3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(oTmpV23, dest)

    End Function
    ''' <summary>
    ''' DataObjectWorkflow to Low_Level_Web_Service
    ''' </summary>
    Public Shared Function ConvertList( _
          ByVal sourceList As V53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As V2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' Lists go through the same two stages as items; the V30 collection built here exists only
        ' to be passed to the V30toV23 list converter.
        Dim oList As V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = V53toV30.Admin.CWeeklyTimer.ConvertList(sourceList)

        Return V3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(oList)

    End Function

    ''' <summary>
    ''' Lunch-time parameters follow the same pattern as ConvertItem: convert to a temporary V30
    ''' object, create dest if it is Nothing, then convert V30 to V23 into dest.
    ''' </summary>
    Public Shared Function ConvertLunchTime( _
        ByVal source As V53.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
        ByRef dest As V2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime) As V2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Dim oTmpV23 As V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
        Dim sourceV23Or30 As V53.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing

        Dim destV30 As V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing

        sourceV23Or30 = source
        oTmpV23 = V53toV30.Admin.CWeeklyTimer.ConvertLunchTime(sourceV23Or30, destV30)
        If dest Is Nothing Then
            dest = New V2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
        End If
        Return V3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(oTmpV23, dest)
    End Function

    ''' <summary>
    ''' Overtime parameters use the same two-stage pattern, and dest is likewise created here when
    ''' the caller passes Nothing.
    ''' </summary>
    Public Shared Function ConvertOverTime( _
       ByVal source As V53.Device.AdminSetting.Permanent.Parameter.COverTime, _
       ByRef dest As V2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime) As V2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
        Dim oTmpV23 As V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
        Dim sourceV23Or30 As V53.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing

        Dim destV30 As V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing

        sourceV23Or30 = source
        oTmpV23 = V53toV30.Admin.CWeeklyTimer.ConvertOverTime(sourceV23Or30, destV30)
        If dest Is Nothing Then
            dest = New V2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
        End If
        Return V3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(oTmpV23, dest)
    End Function
#End Region

End Class
End Namespace
