' Converts V53 weekly-timer settings, the timer-setting collection, and the lunch-time and
' over-time parameters to V23 in two stages: V53 to V30, then V30 to V23. The item methods add one
' step between the stages: when the caller passes Nothing, they create a V23 destination before
' the final stage runs. That stage therefore always writes into an existing object, and the
' caller's ByRef variable ends up holding it. ConvertList has no destination and simply returns
' the second stage's result.
Imports V2 = DRADEVIO.bt.psa.v2
Imports V3 = DRADEVIO.bt.psa.v3
Imports V4 = DRADEVIO.bt.psa.v4

Namespace V53toV23.Admin

    Public Class CWeeklyTimer
        Public Shared Function ConvertItem( _
                            ByVal source As DataObjectV53.Device.AdminSetting. _
                                                Permanent.CWeeklyTimer _
                           , ByRef dest As V2.DataObjectV23.Device.AdminSetting. _
                                                    Permanent.CWeeklyTimer _
                         ) As V2.DataObjectV23.Device.AdminSetting. _
                                Permanent.CWeeklyTimer
            Dim objSrc As V4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer = source
            Dim objResult As V3.DataObjectV30.Device. _
                                AdminSetting.Permanent.CWeeklyTimer
            ' The first stage is given Nothing, so only the second stage writes into dest.
            objResult = V4.DataConvertV611.UnityToUnity.V53toV30.Admin.CWeeklyTimer.ConvertItem(objSrc, Nothing)
            ' dest is created here, after the V30 conversion, so the V30toV23 stage always gets a
            ' non-null target. Because dest is ByRef, a caller that passed Nothing gets the new
            ' object in its variable.
            If dest Is Nothing Then
                dest = New V2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            End If
            Return V3.DataConvertV30.UnityToUnity. _
                        V30toV23.Admin.CWeeklyTimer. _
                            ConvertItem(objResult, dest)
        End Function
        Public Shared Function ConvertList( _
                         ByVal sourceList As DataObjectV53.Device. _
                                             AdminSetting.Permanent.Parameter. _
                                             CWeeklyTimerSettingCollection) _
                         As V2.DataObjectV23.Device.AdminSetting.Permanent. _
                                        Parameter.CWeeklyTimerSettingCollection
            Dim objResult As V3.DataObjectV30.Device.AdminSetting.Permanent. _
                                                Parameter.CWeeklyTimerSettingCollection
            ' The collection is converted in full to V30 before the V23 collection is built from
            ' it.
            objResult = V4.DataConvertV611.UnityToUnity.V53toV30. _
                        Admin.CWeeklyTimer. _
                            ConvertList(sourceList)
            Return V3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer.ConvertList(objResult)
        End Function
        '---UserSetting Lunch Time field
        Public Shared Function ConvertLunchTime( _
                                ByVal source As DataObjectV53.Device. _
                                AdminSetting.Permanent.Parameter.CLunchTime _
                              , ByRef dest As V2.DataObjectV23.Device.AdminSetting. _
                                                Permanent.Parameter.CLunchTime _
                             ) As V2.DataObjectV23.Device.AdminSetting.Permanent. _
                                   Parameter.CLunchTime
            ' Follows the same sequence as ConvertItem: convert to V30 with no destination, make
            ' sure dest exists, then fill it in the V30toV23 stage.
            Dim objSrc As V4.DataObjectV53.Device.AdminSetting.Permanent. _
                                    Parameter.CLunchTime
            Dim objResult As V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter. _
                                            CLunchTime
            objSrc = source
            objResult = V4.DataConvertV611.UnityToUnity.V53toV30.Admin.CWeeklyTimer. _
                            ConvertLunchTime(objSrc, Nothing)
            ' A caller that passes Nothing finds a new CLunchTime in its dest variable after the
            ' call.
            If dest Is Nothing Then
                dest = New V2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            End If
            Return V3.DataConvertV30.UnityToUnity.V30toV23. _
                    Admin.CWeeklyTimer.ConvertLunchTime(objResult, dest)
        End Function
        '---UserSetting Over Time field
        Public Shared Function ConvertOverTime( _
                                ByVal source As DataObjectV53.Device. _
                                AdminSetting.Permanent.Parameter.COverTime _
                              , ByRef dest As V2.DataObjectV23.Device. _
                              AdminSetting.Permanent.Parameter.COverTime _
                             ) As V2.DataObjectV23.Device.AdminSetting. _
                                    Permanent.Parameter.COverTime
            ' The same three steps as ConvertLunchTime, applied to the over-time parameter.
            Dim objSrc As V4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim objResult As V3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            objSrc = source
            objResult = V4.DataConvertV611.UnityToUnity.V53toV30.Admin.CWeeklyTimer. _
                            ConvertOverTime(objSrc, Nothing)
            ' Guarantees the final stage a COverTime to write into, even when the caller passed
            ' Nothing.
            If dest Is Nothing Then
                dest = New V2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            End If
            Return V3.DataConvertV30.UnityToUnity.V30toV23.Admin.CWeeklyTimer. _
                    ConvertOverTime(objResult, dest)
        End Function
    End Class
End Namespace
