' Converts V30 weekly timer settings to V20 through a V23 intermediate. The settings covered are
' the timer itself, its setting collection, lunch time and over time. DataConvertV64's V30toV23
' CWeeklyTimer converter builds the intermediate and DataConvertV23's V23toV20 converter finishes
' it. Unlike the other V30toV20 wrappers here, the item conversions create an empty V20 target
' when dest is Nothing before the final stage runs. That stage therefore always receives an
' object, and through ByRef the caller's variable is filled in. The list conversion has no target
' and leaves building its result to the final stage.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V30toV20.Admin
    Public Class CWeeklyTimer
#Region "CWeeklyTimer"

        Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                          ByRef dest As DataObject.Device.AdminSetting.Permanent.CWeeklyTimer) As DataObject.Device.AdminSetting.Permanent.CWeeklyTimer

            ' The intermediate is built with no target, so only the caller's dest can be reused.
            Dim tmpData As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = _
            DataConvertV64.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing)

            ' Creating dest here means a caller passing Nothing gets a new V20 CWeeklyTimer in its
            ' variable. It also means the V20 stage never receives a Nothing target.
            If (dest Is Nothing) Then
                dest = New DataObject.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            Return DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(tmpData, dest)

        End Function

#End Region

#Region "CWeeklyTimerSettingCollection"
        ''' <summary>
        ''' There is no target parameter, so unlike the item functions no empty V20 collection is
        ''' created here.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
            As DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim tmpList As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = _
            DataConvertV64.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(sourceList)

            Return DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList(tmpList)

        End Function
#End Region

#Region "CLunchTime"
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                              ByRef dest As DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Dim tmpData As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = _
            DataConvertV64.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)

            ' The same fallback as for the timer applies: a Nothing dest becomes a new V20
            ' CLunchTime that the caller also receives.
            If (dest Is Nothing) Then
                dest = New DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            Return DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(tmpData, dest)

        End Function

#End Region

#Region "COverTime"
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                              ByRef dest As DataObject.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObject.Device.AdminSetting.Permanent.Parameter.COverTime

            Dim tmpData As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = _
            DataConvertV64.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            ' Same fallback for COverTime, made after the intermediate is built.
            If (dest Is Nothing) Then
                dest = New DataObject.Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            Return DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(tmpData, dest)

        End Function
#End Region

    End Class
End Namespace
