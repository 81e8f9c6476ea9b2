' Converts V23 weekly timer settings, their setting list, and the lunch-time and over-time parts
' to the V72 model. Each method chains the same-named V23toV30 converter with the V30toV72 one and
' returns the latter's result. The methods are independent and keep no state.
Namespace V23toV72.Admin
Public Class CWeeklyTimer

    Public Shared Function ConvertItem( _
            ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, _
            ByRef dest As v4.DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer) _
            As v4.DataObjectV72.Device.AdminSetting.Permanent.CWeeklyTimer

        ' The V30 timer is built with Nothing as its destination and used only as input to the
        ' second stage, which receives the caller's dest.
        Return DataConvertV72.UnityToUnity.V30toV72.Admin.CWeeklyTimer.ConvertItem( _
                    v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), _
                    dest)

    End Function

    Public Shared Function ConvertList( _
            ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
            As v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

        ' The list conversion has no destination argument: the V30 collection from the first stage
        ' is passed straight on, and the second stage's collection is returned.
        Return DataConvertV72.UnityToUnity.V30toV72.Admin.CWeeklyTimer.ConvertList( _
                    v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source))

    End Function
#Region " 追加分 "
    Public Shared Function ConvertLunchTime( _
            ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
            ByRef dest As v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
            As v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' Same two-stage pattern for the lunch-time part, with Nothing for the intermediate and
        ' dest for the final stage.
        Return DataConvertV72.UnityToUnity.V30toV72.Admin.CWeeklyTimer.ConvertLunchTime( _
                    v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), _
                    dest)

    End Function
    Public Shared Function ConvertOverTime( _
            ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, _
            ByRef dest As v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime) _
            As v4.DataObjectV72.Device.AdminSetting.Permanent.Parameter.COverTime

        ' The over-time part follows the same path, again with dest reaching only the V30toV72
        ' stage.
        Return DataConvertV72.UnityToUnity.V30toV72.Admin.CWeeklyTimer.ConvertOverTime( _
                    v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), _
                    dest)

    End Function
#End Region

End Class
End Namespace
