' Converts v2 weekly-timer data into v5.0 objects through three chained converters. V20toV23
' yields a v2.3 object, the V23toV30 converter in the v3 DataConvertV30 library yields v3.0, and
' the V30toV50 converter in the v4 DataConvertV61 library yields the result. Every method uses the
' CWeeklyTimer converter of each library. The caller's dest reaches only the last stage, and the
' methods share no state.
Namespace V20toV50.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' 週間タイマーの本体情報
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem( _
                ByVal source As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, _
                ByRef dest As v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer) _
            As v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer

            Dim obj3000 As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim obj2320 As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim objWrk As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing

            ' objWrk and objWrk3000 are fresh Nothing locals, so neither intermediate stage
            ' receives an object of the caller's. Only dest, passed ByRef, reaches the V30toV50
            ' stage.
            obj2320 = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, objWrk)
            Dim objWrk3000 As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            obj3000 = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(obj2320, objWrk3000)
            ' The method returns the final stage's result and does not itself assign anything to
            ' dest.
            Return v4.DataConvertV61.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertItem(obj3000, dest)
        End Function

        ''' <summary>
        ''' Converts the timer-setting collection with no dest. The collection passes through the
        ''' V20toV23, V23toV30 and V30toV50 ConvertList methods in turn, and each stage takes only
        ''' the previous result.
        ''' </summary>
        Public Shared Function ConvertList( _
                    ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                    As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            Dim obj3000 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim obj2320 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            obj2320 = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)
            obj3000 = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(obj2320)
            Return v4.DataConvertV61.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertList(obj3000)
        End Function

        ''' <summary>
        ''' The lunch-time parameter follows the same three-stage chain as ConvertItem, with its own
        ''' Nothing work variable at each intermediate stage.
        ''' </summary>
        Public Shared Function ConvertLunchTime( _
                ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                ByRef dest As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
            As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Dim obj3000 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim obj2320 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim objWrk As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing

            obj2320 = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, objWrk)
            Dim objWrk3000 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            obj3000 = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(obj2320, objWrk3000)
            Return v4.DataConvertV61.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertLunchTime(obj3000, dest)
        End Function
        ''' <summary>
        ''' The overtime parameter uses the same chain. A change to any version step's
        ''' CWeeklyTimer.ConvertOverTime changes this method's output.
        ''' </summary>
        Public Shared Function ConvertOverTime( _
                ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, _
                ByRef dest As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime) _
            As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime

            Dim obj3000 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim obj2320 As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim objWrk As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing

            obj2320 = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, objWrk)
            Dim objWrk3000 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            obj3000 = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(obj2320, objWrk3000)
            Return v4.DataConvertV61.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertOverTime(obj3000, dest)
        End Function
    End Class
End Namespace
