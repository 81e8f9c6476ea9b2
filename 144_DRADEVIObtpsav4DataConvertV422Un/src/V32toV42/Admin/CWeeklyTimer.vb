' Forwards weekly timer conversion from v3 permanent admin settings to the v4.2 model to the
' V32toV42 Admin CWeeklyTimer class under v4.DataConvertV42.UnityToUnity. It covers the whole
' timer, its setting collection, and its lunch-time and overtime parameters. Each method passes
' its arguments through unchanged and returns that class's result.
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V32toV422.Common


Namespace V32toV42.Admin

    Public Class CWeeklyTimer

        ''' <summary>
        ''' dest is forwarded ByRef, so an object the forwarded call creates reaches the caller's
        ''' variable as well as the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV32.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                           Optional ByRef dest As DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer = Nothing) As DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer

            Return v4.DataConvertV42.UnityToUnity.V32toV42.Admin.CWeeklyTimer.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Builds the v4.2 weekly timer setting collection from the v3 collection by delegation; no
        ''' dest argument is taken, so the collection always comes from the forwarded call.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As CWeeklyTimerSettingCollection

            Return v4.DataConvertV42.UnityToUnity.V32toV42.Admin.CWeeklyTimer.ConvertList(source)
        End Function

        ''' <summary>
        ''' Lunch-time and overtime parameters are converted through separate entry points, each
        ''' taking an optional ByRef dest that is forwarded as given.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                           Optional ByRef dest As CLunchTime = Nothing) As CLunchTime

            Return v4.DataConvertV42.UnityToUnity.V32toV42.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                           Optional ByRef dest As COverTime = Nothing) As COverTime

            Return v4.DataConvertV42.UnityToUnity.V32toV42.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
        End Function

    End Class
End Namespace
