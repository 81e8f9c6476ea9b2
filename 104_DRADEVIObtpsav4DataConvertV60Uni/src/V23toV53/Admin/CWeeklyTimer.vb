' Converts weekly-timer settings from v2.3 to v5.3: the timer, its setting collection, and its
' lunch-time and overtime parameters. Every method chains two conversions. The inner call is the
' v2.3 to v3.0 converter in v3.DataConvertV30, given Nothing as its dest. Its returned v3.0 object
' goes with the caller's dest to the v3.0 to v5.3 converter in v4.DataConvertV60. The class holds
' no state.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter

Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter

Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter

Namespace V23toV53.Admin
Public Class CWeeklyTimer

#Region "Publicユôp"

    ''' <summary>
    ''' The caller's dest is passed ByRef only to the v5.3 stage; the v3.0 timer exists only as the
    ''' inner call's return value.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
        Return v4.DataConvertV60.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, Nothing), dest)
    End Function

    Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        ' The collection has no dest at either stage; the v3.0 collection returned by the first
        ' step is the sole input to the second.
        Return v4.DataConvertV60.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source))
    End Function


    ''' <summary>
    ''' LãÔÌÝÉÏéð³µÈ¢»èðµÜ·
    ''' </summary>
    ''' <param name="source">ÏÔ·åVXeÆ¶k³Ô¯è¦èÎ</param>
    ''' <param name="dest">v^~O«t³ºÝeðZbg·é}l[W·pCX^X</param>
    ''' <returns>XponCX^X</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' Lunch time can be converted without the rest of the timer, through the same two stages
        ' as ConvertItem.
        Return v4.DataConvertV60.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertLunchTime(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), dest)

    End Function

    Public Shared Function ConvertOverTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime

        ' Same two-stage chain as ConvertLunchTime, for the overtime parameter.
        Return v4.DataConvertV60.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertOverTime(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), dest)

    End Function


#End Region

End Class
End Namespace
