' Converts version 2.3 weekly timer settings to version 6.9, along with their setting lists and
' their lunch-time and overtime parts. Each method first converts its input to the 3.0 form with
' the matching 2.3-to-3.0 method, passing Nothing as destination. It then hands that result to the
' 3.0-to-6.9 method of the same name and returns its result. All members are Shared and hold no
' state. The 2.3-to-3.0 step must come first because the second stage takes only 3.0 types.
Imports DRADEVIO.bt.psa.v4.DataObjectV69
Imports DRADEVIO.bt.psa.v4.DataConvertV69

Namespace V23toV69.Admin
    Public Class CWeeklyTimer

#Region " ConvertItem "
        ''' <summary>
        ''' ConvertItem
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           ByRef dest As v4.DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV69.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The caller's dest plays no part in this first step; it is passed only to the second.
            Dim DestinationV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer = _
            v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            Return v4.DataConvertV69.UnityToUnity.V30toV69.Admin.CWeeklyTimer.ConvertItem(DestinationV30, dest)

        End Function
#End Region


#Region " ConvertList "
        ''' <summary>
        ''' ConvertList
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The whole setting collection is converted in one call per stage, with no destination
            ' collection supplied.
            Dim v30Source As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)
            Return v4.DataConvertV69.UnityToUnity.V30toV69.Admin.CWeeklyTimer.ConvertList(v30Source)

        End Function
#End Region

#Region " Convert Parameter "
        Public Shared Function ConvertLunchTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch-time and overtime parts can be converted apart from the full timer. Each uses
            ' the same two-stage pattern, with the caller's ByRef dest going only to the second
            ' stage.
            Dim DestinationV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)
            Return v4.DataConvertV69.UnityToUnity.V30toV69.Admin.CWeeklyTimer.ConvertLunchTime(DestinationV30, dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV69.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim DestinationV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)
            Return v4.DataConvertV69.UnityToUnity.V30toV69.Admin.CWeeklyTimer.ConvertOverTime(DestinationV30, dest)
        End Function

#End Region

    End Class
End Namespace
