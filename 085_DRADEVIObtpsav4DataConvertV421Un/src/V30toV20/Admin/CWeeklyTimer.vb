' Converts weekly timer settings, the timer setting list, lunch time and overtime parameters from
' data object version 3.0 to version 2.0 in two stages. Each method first converts to the version
' 2.3 type through V30toV23.Admin.CWeeklyTimer, then hands that intermediate object to
' V23toV20.Admin.CWeeklyTimer. All four methods are Shared and keep no state between calls. The
' version 2.3 object exists only for the length of one call.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports AdminTmBase30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter
Imports AdminTmBase20 = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter

Namespace V30toV20.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' The source goes through the version 2.3 stage first because the second stage takes
        ''' version 2.3 input. dest is ByRef, so when the caller passes Nothing, the instance
        ''' created below is both returned and visible in the caller's variable.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            ' This starts as Nothing. V30toV23.Admin.CWeeklyTimer.ConvertItem allocates it through
            ' its ByRef parameter before filling it.
            Dim V323Dest As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            V323Dest = V30toV23.Admin.CWeeklyTimer.ConvertItem(source, V323Dest)

            ' Allocating here means the second stage never receives Nothing. A dest supplied by
            ' the caller is passed on unchanged.
            If dest Is Nothing Then
                dest = New v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer()
            End If
            Return V23toV20.Admin.CWeeklyTimer.ConvertItem(V323Dest, dest)
        End Function


        ''' <summary>
        ''' The list path takes no destination argument. The version 2.3 collection returned by the
        ''' first stage is used only as input to the second.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim V323 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            V323 = V30toV23.Admin.CWeeklyTimer.ConvertList(sourceList)

            Return V23toV20.Admin.CWeeklyTimer.ConvertList(V323)
        End Function

        ''' <summary>
        ''' This follows the same two-stage pattern as ConvertItem for the lunch-time parameter. The
        ''' version 2.3 stage allocates V323Dest because it is passed as Nothing.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                    ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim V323Dest As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing

            V323Dest = V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, V323Dest)

            If dest Is Nothing Then
                dest = New v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime()
            End If
            Return V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(V323Dest, dest)
        End Function


        ''' <summary>
        ''' This is the overtime counterpart of ConvertLunchTime. The order and the allocation of a
        ''' missing dest before the second stage are the same.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim V323Dest As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing

            V323Dest = V30toV23.Admin.CWeeklyTimer.ConvertOverTime(source, V323Dest)

            If dest Is Nothing Then
                dest = New v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime()
            End If
            Return V23toV20.Admin.CWeeklyTimer.ConvertOverTime(V323Dest, dest)
        End Function

    End Class

End Namespace
