' Converts V41 weekly timer settings into the DataObjectV23 permanent admin types, covering the
' whole timer, its setting collection, and its lunch-time and overtime parts. Every method
' forwards unchanged to UnityToUnity.V41toV23.Admin.CWeeklyTimer, and the class keeps no state, so
' the parts can be converted separately or in any order.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter

Namespace V41toV23.Admin
    ''' <summary>
    ''' クラス名:CWeeklyTimer
    ''' 内容:CWeeklyTimer変換クラス
    ''' 備考:【V68040】
    ''' </summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' The V23 CWeeklyTimer is spelled out in full because the bare name CWeeklyTimer here
        ''' would resolve to this wrapper class.
        ''' </summary>
        Shared Function ConvertItem(ByVal source As DataObjectV41.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV23.Admin.CWeeklyTimer.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' This method takes only the source collection and gives back the V23 collection, with no
        ''' destination argument.
        ''' </summary>
        Shared Function ConvertList(ByVal sourceList As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV23.Admin.CWeeklyTimer.ConvertList(sourceList)
        End Function

        ''' <summary>
        ''' dest is ByRef and goes straight into the delegate call; callers should still use the
        ''' returned CLunchTime as the result.
        ''' </summary>
        Shared Function ConvertLunchTime(ByVal source As DataObjectV41.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As CLunchTime) As CLunchTime
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
        End Function


        ''' <summary>
        ''' Works like ConvertLunchTime, but for the overtime part, with the same ByRef dest and
        ''' return pattern.
        ''' </summary>
        Shared Function ConvertOverTime(ByVal source As DataObjectV41.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As COverTime) As COverTime
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV23.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
        End Function
    End Class
End Namespace
