' Converts weekly timer data from V23 to V53 by way of V30. Each method first calls the V30
' library's V23toV30 converter, then feeds that V30 result to the V64 library's V30toV53 converter
' and returns what it gives. The item, lunch-time and overtime methods pass Nothing as the V30
' destination and give the caller's dest only to the second stage; ConvertList takes no
' destination at all. Calls use fully qualified names, which keeps them apart from the same-named
' CWeeklyTimer types in the imported namespaces.
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V30toV53.Admin
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter

Namespace V23toV53.Admin
    Public Class CWeeklyTimer

        ''' <summary>
        ''' ConvertItem
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
            Dim midobjV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
            ' The intermediate V30 timer lives only in this local variable and is not stored
            ' anywhere.
            midobjV30 = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing)
            Return v4.DataConvertV64.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertItem(midobjV30, dest)
        End Function

        ''' <summary>
        ''' ConvertList
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Dim midobjV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            ' The whole V30 setting collection is built before the V53 conversion starts.
            midobjV30 = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)

            Return v4.DataConvertV64.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertList(midobjV30)
        End Function

        ''' <summary>
        ''' ConvertLunchTime
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Dim midobjV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime
            midobjV30 = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing)

            Return v4.DataConvertV64.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertLunchTime(midobjV30, dest)
        End Function

        ''' <summary>
        ''' ConvertOverTime
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
            Dim midobjV30 As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime
            ' Overtime follows the same two stages; an exception in the first stage stops the call
            ' before the V53 routine runs.
            midobjV30 = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing)

            Return v4.DataConvertV64.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertOverTime(midobjV30, dest)
        End Function
    End Class
End Namespace
