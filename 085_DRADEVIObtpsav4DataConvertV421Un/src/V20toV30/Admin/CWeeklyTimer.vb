' Converts V2.0 weekly timer data to V3.0, covering the timer itself, its collection of timer
' settings, and its lunch-time and overtime parameters. Each method feeds the V2.0 object to the
' V20toV23 converter, then passes the V2.3 result to the V23toV30 converter and returns what that
' produces. V2.3 is therefore always the intermediate form, and no V2.0 object reaches the V3.0
' code. Methods with a dest parameter forward the caller's V3.0 destination to the second stage
' only. Nothing is cached, so the methods can be called in any order.
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataConvertV30 = DRADEVIO.bt.psa.v4.DataConvertV421
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30

Imports DataConvertUnityV23V30 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV30
Imports DataConvertUnityV20V23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23

Namespace V20toV30.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' Convert V2.0 Admin.WeeklyTimer ==> V3.0
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV20.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                           As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            ' CType to the parameter's own type is an identity conversion, so src is the same
            ' reference as source.
            Dim src As DataObjectV20.Device.AdminSetting.Permanent.CWeeklyTimer = _
                    CType(source, DataObjectV20.Device.AdminSetting.Permanent.CWeeklyTimer)
            ' The V2.3 destination starts as Nothing and is not read again, because the second
            ' stage uses the first stage's return value.
            Dim destTemp As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing

            Dim objTemp As DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = _
                    DataConvertUnityV20V23.Admin.CWeeklyTimer.ConvertItem(src, destTemp)
            ' dest is the caller's ByRef variable passed straight through, so the caller's dest
            ' and the returned timer both come from the same V23toV30 call.
            Dim tmpList As DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = _
                    DataConvertUnityV23V30.Admin.CWeeklyTimer.ConvertItem(objTemp, dest)

            Return CType(tmpList, DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer)
        End Function

        ''' <summary>
        ''' Convert V2.0 Admin.WeeklyTimer ==> V3.0
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV20.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                            As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The setting collection takes no destination, and the V2.3 collection returned by the
            ' first stage is the only input to the second.
            Dim src As DataObjectV20.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = _
                     CType(source, DataObjectV20.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection)

            Dim objTemp As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = _
                          DataConvertUnityV20V23.Admin.CWeeklyTimer.ConvertList(src)
            ' If the first stage returns Nothing, that value reaches the second stage unchanged,
            ' because no check is made here.
            Dim tmpList As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = _
                           DataConvertUnityV23V30.Admin.CWeeklyTimer.ConvertList(objTemp)

            Return CType(tmpList, DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection)
        End Function

        ''' <summary>
        ''' Convert CLunchTime V2.0 ==> V3.0
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DataObjectV20.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                                As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim src As DataObjectV20.Device.AdminSetting.Permanent.Parameter.CLunchTime = _
                    CType(source, DataObjectV20.Device.AdminSetting.Permanent.Parameter.CLunchTime)
            ' As in ConvertItem, the intermediate lunch-time object starts as Nothing, and the
            ' first stage's return value is used rather than destTemp.
            Dim destTemp As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing

            Dim objTemp As DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = _
            DataConvertUnityV20V23.Admin.CWeeklyTimer.ConvertLunchTime(src, destTemp)
            Dim tmpList As DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = _
            DataConvertUnityV23V30.Admin.CWeeklyTimer.ConvertLunchTime(objTemp, dest)

            Return CType(tmpList, DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime)

        End Function

        ''' <summary>
        ''' Convert COverTime V2.0 ==> V3.0
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DataObjectV20.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                               As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim src As DataObjectV20.Device.AdminSetting.Permanent.Parameter.COverTime = _
                       CType(source, DataObjectV20.Device.AdminSetting.Permanent.Parameter.COverTime)
            ' Overtime follows the same pattern: the V2.3 intermediate starts as Nothing, and the
            ' caller's dest goes only to the V23toV30 step.
            Dim destTemp As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing

            Dim objTemp As DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = _
                 DataConvertUnityV20V23.Admin.CWeeklyTimer.ConvertOverTime(src, destTemp)
            Dim tmpList As DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = _
                DataConvertUnityV23V30.Admin.CWeeklyTimer.ConvertOverTime(objTemp, dest)

            Return CType(tmpList, DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime)
        End Function

    End Class
End Namespace
