' Converts V64 weekly timer settings, including lunch-time and overtime parameters, to the V20
' model through the V64-to-V30, V30-to-V23 and V23-to-V20 converters. The item, lunch-time and
' overtime methods first build the V23 form in a local, then make sure the caller's dest exists
' before the final stage runs. The list method chains the three list converters directly, with no
' such check.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V64toV30.Admin

Imports DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V30toV23.Admin

Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin

Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Permanent

Namespace V64toV20.Admin
    Public Class CWeeklyTimer

#Region "ItemConvert"
        Public Shared Function ConvertItem(ByVal source As DataObjectV64.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObject.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Both intermediate stages receive Nothing as their destination, so this V23 object is
            ' an intermediate that is not shared with the caller.
            Dim weeklyTimer As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = _
                   V30toV23.Admin.CWeeklyTimer.ConvertItem( _
                   V64toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing)

            ' dest is ByRef, so the instance created here replaces the caller's Nothing variable.
            ' The caller therefore holds the destination object even if it ignores the return
            ' value.
            If dest Is Nothing Then
                dest = New DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            Return V23toV20.Admin.CWeeklyTimer.ConvertItem(weeklyTimer, dest)

        End Function
#End Region

#Region "Convert List"
        ''' <summary>
        ''' No destination is taken here. The V20 collection returned is whatever the V23-to-V20
        ''' list stage returns.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV64.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return V23toV20.Admin.CWeeklyTimer.ConvertList( _
                   V30toV23.Admin.CWeeklyTimer.ConvertList( _
                    V64toV30.Admin.CWeeklyTimer.ConvertList(sourceList)))

        End Function
#End Region

#Region "ConvertLunchTime"
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV64.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                  ByRef dest As DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Same pattern as ConvertItem: V64 to V30 to V23 into a local, with Nothing for both
            ' intermediate destinations.
            Dim lunchTime As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = _
                   V30toV23.Admin.CWeeklyTimer.ConvertLunchTime( _
                   V64toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing)

            ' Creating dest here means the V23-to-V20 stage always receives a non-Nothing
            ' destination, and the caller's ByRef variable is filled.
            If dest Is Nothing Then
                dest = New DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            Return V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(lunchTime, dest)

        End Function
#End Region

#Region "ConvertOverTime"
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV64.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObject.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Overtime follows the lunch-time steps exactly: convert to V23 in a local, create
            ' dest when it is missing, then run the final stage.
            Dim overTime As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = _
                    V30toV23.Admin.CWeeklyTimer.ConvertOverTime( _
                    V64toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing)

            If dest Is Nothing Then
                dest = New DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            Return V23toV20.Admin.CWeeklyTimer.ConvertOverTime(overTime, dest)

        End Function
#End Region

    End Class

End Namespace
