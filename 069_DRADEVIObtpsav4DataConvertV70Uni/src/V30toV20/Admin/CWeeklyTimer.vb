Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace V30toV20.Admin
    Public Class CWeeklyTimer
        ''' <summary>
        ''' v3.0 Weeklytimer object convert to version2.0
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The first hop gets Nothing as its destination, so the v2.3 object is always newly
            ' built and is dropped after the second hop.
            Dim converted As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = UnityToUnity.V30toV23.Admin.CWeeklyTimer. _
            ConvertItem(source, Nothing)

            ' dest is ByRef, so an instance created here also goes back to a caller that passed
            ' Nothing, while an existing dest is passed on unchanged to the second hop.
            If dest Is Nothing Then
                dest = New DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            Return DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(converted, dest)
        End Function

        ''' <summary>
        ''' v3.0 Weeklytimer of List  convert to version2.0
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Lists carry no destination, so the result is whatever collection the v2.3-to-v2.0
            ' list converter returns.
            Return DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer. _
            ConvertList(UnityToUnity.V30toV23.Admin.CWeeklyTimer. _
            ConvertList(sourceList))
        End Function

        ''' <summary>
        ''' v3.0 LunchTime object convert to version2.0
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
        ByRef dest As DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Same two-step pattern as ConvertItem, applied to the lunch time parameter.
            Dim converted As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = UnityToUnity.V30toV23.Admin.CWeeklyTimer. _
            ConvertLunchTime(source, Nothing)

            If dest Is Nothing Then
                dest = New DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            Return DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(converted, dest)
        End Function

        ''' <summary>
        ''' v3.0 Weeklytimer overtime object convert to version2.0
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, _
        ByRef dest As DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Same pattern for overtime: a fresh v2.3 intermediate, then a guaranteed v2.0
            ' destination.
            Dim converted As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = UnityToUnity.V30toV23.Admin.CWeeklyTimer. _
            ConvertOverTime(source, Nothing)

            If dest Is Nothing Then
                dest = New DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            Return DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(converted, dest)
        End Function

    End Class

End Namespace
