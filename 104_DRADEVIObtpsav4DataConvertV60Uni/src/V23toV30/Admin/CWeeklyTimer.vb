' Converts weekly-timer settings from v2.3 data objects to v3.0 ones: the whole timer, its setting
' collection, and its lunch-time and overtime parameters. Every method is a one-line pass-through
' to the method of the same name in v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.
' The conversion rules, and what happens with a Nothing source or dest, are decided there. The
' class keeps no state, so its methods can be called in any order.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter

Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter


Namespace V23toV30.Admin
Public Class CWeeklyTimer

#Region "Publicユôp"

    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer
        Return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(source, dest)
    End Function

    ''' <summary>
    ''' Unlike the other methods it takes no dest, so the collection returned is always the one the
    ''' delegate builds.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(source)
    End Function


    ''' <summary>
    ''' LãÔÌÝÉÏéð³µÈ¢»èðµÜ·
    ''' </summary>
    ''' <param name="source">ÏÔ·åVXeÆ¶k³Ô¯è¦èÎ</param>
    ''' <param name="dest">v^~O«t³ºÝeðZbg·é}l[W·pCX^X</param>
    ''' <returns>XponCX^X</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertLunchTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime

        ' Public on its own, so a caller can convert just the lunch-time parameter without
        ' converting the rest of the timer; dest is forwarded ByRef as given.
        Return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)

    End Function

    Public Shared Function ConvertOverTime(ByVal source As v2.DataObjectV23.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime

        ' Same pattern as ConvertLunchTime, for the overtime parameter.
        Return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(source, dest)

    End Function


#End Region

End Class
End Namespace
