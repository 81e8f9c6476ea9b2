' Upgrades v2.0 weekly timer data (the timer itself, its setting list, lunch time and overtime) to
' v5.0 by passing each through three converters in turn: v2.0 to v2.3, v2.3 to v3.0, then v3.0 to
' v5.0. Each method nests the calls, so the innermost call runs first and its return value becomes
' the next stage's input. Only the last stage receives the caller's dest. The earlier stages get
' Nothing or a local tempDest instead, and no state is kept between calls.
Namespace V20toV50.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' convert CWeeklyTimer object v2.0 -> 5.0
        ''' </summary>
        ''' <param name="source">CWeeklyTimer object v2.0</param>
        ''' <param name="dest">CWeeklyTimer object v 5.0</param>
        ''' <returns>CWeeklyTimer object v 5.0</returns>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, _
                            ByRef dest As v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer _
                             ) As v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer
            ' tempDest starts as Nothing and only gives the v3.0 stage a variable to pass. Its
            ' value is never read afterwards, so only that stage's return value travels on to the
            ' v5.0 stage.
            Dim tempDest As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            ' Evaluation runs inside out: the v2.3 result built from source feeds the v3.0
            ' converter, whose result feeds the v5.0 converter together with dest.
            Return v4.DataConvertV70.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertItem _
                (v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem( _
                    v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), _
                    tempDest), dest)
        End Function

        ''' <summary>
        ''' convert list setting object v2.0 -> v5.0
        ''' </summary>
        ''' <param name="source">setting object v2.0</param>
        ''' <returns>setting object v5.0</returns>
        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                             ) As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' No dest is taken here, so each of the three ConvertList stages receives only the
            ' collection returned by the stage before it.
            Return v4.DataConvertV70.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertList _
                (v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList( _
                    v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)))
        End Function

        ''' <summary>
        ''' convert lunch time object v2.0 -> v5.0
        ''' </summary>
        ''' <param name="source">lunch time object v2.0</param>
        ''' <returns>lunch time object v5.0</returns>
        Public Shared Function ConvertLunchTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
            ByRef dest As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
            As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' This plays the same role as in ConvertItem: a placeholder for the v3.0 lunch time
            ' stage that is not read after the call.
            Dim tempDest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            Return v4.DataConvertV70.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertLunchTime( _
          v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime( _
            v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), _
              tempDest), dest)
        End Function

        ''' <summary>
        ''' convert overtime object v2.0 -> v5.0
        ''' </summary>
        ''' <param name="source">overtime object v2.0</param>
        ''' <returns>overtime object v5.0</returns>
        Public Shared Function ConvertOverTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, _
            ByRef dest As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime) _
            As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim tempDest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            ' The overtime path mirrors ConvertLunchTime: v2.0 to v2.3 with Nothing, then to v3.0
            ' with the local placeholder, then to v5.0 with the caller's dest.
            Return v4.DataConvertV70.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertOverTime( _
            v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime( _
              v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), _
                tempDest), dest)
        End Function

    End Class
End Namespace
