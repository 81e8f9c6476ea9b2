' Converts weekly timer settings from V50 to V20: the timer item, its lunch-time and overtime
' parts, and the timer setting list. Each item method first converts V50 to V30 and V30 to V23
' into a new V23 work object. It then ensures the V20 dest exists and has the V23-to-V20 converter
' fill it. With dest ByRef, a caller that passed a Nothing variable gets the created object back
' in it. The list method just nests the three stages.
Imports v2_Device = DRADEVIO.bt.psa.v2.DataObject.Device
Imports v23_Device = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports v3_Device = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports v4_Device = DRADEVIO.bt.psa.v4.DataObjectV50.Device

Namespace V50toV20.Admin
    Public Class CWeeklyTimer

        Public Overloads Shared Function ConvertItem(ByVal source As v4_Device.AdminSetting.Permanent.CWeeklyTimer, _
                                                     ByRef dest As v2_Device.AdminSetting.Permanent.CWeeklyTimer) As v2_Device.AdminSetting.Permanent.CWeeklyTimer
            ' Both inner stages receive Nothing, so work is freshly built from source.
            Dim work As v23_Device.AdminSetting.Permanent.CWeeklyTimer = UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertItem( _
                            UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing)

            ' This guarantees the V23-to-V20 converter always gets a dest object rather than
            ' Nothing.
            If (dest Is Nothing) Then
                dest = New v2_Device.AdminSetting.Permanent.CWeeklyTimer
            End If

            ' Whatever the final converter returns is what the caller receives.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertItem(work, dest)
        End Function

        Public Overloads Shared Function ConvertList(ByVal sourceList As v4_Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v2_Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' Innermost first: V50 to V30, V30 to V23, then V23 to V20, with no existing list
            ' reused.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertList( _
            UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList( _
            UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertList(sourceList)))
        End Function

        Public Overloads Shared Function ConvertLunchTime(ByVal source As v4_Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                          ByRef dest As v2_Device.AdminSetting.Permanent.Parameter.CLunchTime) As v2_Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch time is converted in two stages into a new V23 object, then written into dest
            ' below.
            Dim work As v23_Device.AdminSetting.Permanent.Parameter.CLunchTime = UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertLunchTime( _
                        UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing)

            ' dest is created ahead of the final stage, so that stage never sees Nothing, and
            ' ByRef passes it back to the caller.
            If (dest Is Nothing) Then
                dest = New v2_Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertLunchTime(work, dest)
        End Function

        Public Overloads Shared Function ConvertOverTime(ByVal source As v4_Device.AdminSetting.Permanent.Parameter.COverTime, _
                                                         ByRef dest As v2_Device.AdminSetting.Permanent.Parameter.COverTime) As v2_Device.AdminSetting.Permanent.Parameter.COverTime
            ' Overtime also goes through two stages into a fresh V23 work object.
            Dim work As v23_Device.AdminSetting.Permanent.Parameter.COverTime = UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertOverTime( _
                         UnityToUnity.V50toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing)

            ' As for lunch time, dest is in place before the V23-to-V20 stage fills it.
            If (dest Is Nothing) Then
                dest = New v2_Device.AdminSetting.Permanent.Parameter.COverTime
            End If

            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CWeeklyTimer.ConvertOverTime(work, dest)
        End Function

    End Class
End Namespace
