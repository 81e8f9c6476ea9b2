' Converts weekly timer settings from the v2 model to the V53 model, including the setting
' collection and the lunch-time and overtime parameters. Each method runs the same three
' converters in order (V20toV23, V23toV30, V30toV53). The methods keep no state between calls.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v3.DataObject.Device.AdminSetting.Permanent.Parameter


Namespace V20toV53.Admin
    Public Class CWeeklyTimer
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                   ByRef dest As DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) _
                                As v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The first stage gets Nothing and the second gets s3Dest, which is also Nothing, so
            ' only the V30toV53 stage touches dest; because dest is ByRef, that stage can replace
            ' the caller's reference.
            Dim s3Dest As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing
            Return v4.DataConvertV61.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertItem( _
            v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem( _
            v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), s3Dest), dest)
        End Function
        ''' <summary>
        ''' ConvertList has no destination parameter; the collection returned by the V30toV53 stage
        ''' is the result.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
                                As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return v4.DataConvertV61.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList( _
            v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)))
        End Function

        Public Shared Function ConvertLunchTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) _
                                As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Uses the same item pattern for lunch time: the intermediate stages start from
            ' Nothing, and the caller's ByRef dest goes only to the final stage.
            Dim s3Dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = Nothing
            Return v4.DataConvertV61.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertLunchTime( _
            v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime( _
            v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), s3Dest), dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                               ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) _
                                As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Uses the same pattern for overtime: s3Dest starts as Nothing, and dest is handled
            ' only by the V30toV53 stage.
            Dim s3Dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = Nothing
            Return v4.DataConvertV61.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertOverTime( _
            v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime( _
            v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), s3Dest), dest)
        End Function
    End Class

End Namespace
