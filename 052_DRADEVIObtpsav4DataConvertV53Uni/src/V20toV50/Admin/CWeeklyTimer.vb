' Upgrades version 2 weekly timer data to version 5 through three successive converters. They run
' in order: V20toV23 from the version 2.3 library, V23toV30 from the version 3 library, and
' V30toV50 from this version 5.3 library. Whole timers, setting collections, lunch times and
' overtime all follow that order, and no shared state links the calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine

Namespace V20toV50.Admin
    Public Class CWeeklyTimer


        ''' <summary>
        ''' The two inner steps get Nothing as destination, so only the final V30toV50 step sees the
        ''' caller's dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, _
            ByRef dest As v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV50.Device.AdminSetting.Permanent.CWeeklyTimer

            Return v4.DataConvertV53.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertItem( _
                v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem( _
                v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing), dest)

        End Function

        ''' <summary>
        ''' Collections take no destination at any stage; the result is whatever the V30toV50 list
        ''' conversion produces.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return v4.DataConvertV53.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)))
        End Function

        ''' <summary>
        ''' The step order matters because each stage accepts only the previous version's type, so
        ''' lunch time goes 2.0 to 2.3 to 3.0 to 5.0.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
            ByRef dest As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.CLunchTime

            Return v4.DataConvertV53.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertLunchTime( _
                v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime( _
                v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing), dest)

        End Function

        ''' <summary>
        ''' Overtime follows the same chain, with Nothing for both intermediate destinations and the
        ''' caller's dest only at the end.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, _
            ByRef dest As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV50.Device.AdminSetting.Permanent.Parameter.COverTime

            Return v4.DataConvertV53.UnityToUnity.V30toV50.Admin.CWeeklyTimer.ConvertOverTime( _
                v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime( _
                v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing), dest)

        End Function


    End Class

End Namespace
