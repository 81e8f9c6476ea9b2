' Converts V4.01 weekly timer settings to V4.0 by chaining two hub steps. Each method first runs
' the matching V401toV53 converter into a V5.3 object created for that call. It then hands that
' result, plus the caller's destination where there is one, to the V53toV40 converter and returns
' whatever that step returns. No state is kept between calls, so the methods can be called in any
' order.
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Permanent
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Permanent
Imports Hub = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity

Namespace V401toV40.Admin
    ''' <summary>V4.01 weekly timer to V4.0 through V5.3.</summary>
    Public Class CWeeklyTimer

        ''' <summary>
        ''' The intermediate V5.3 timer is discarded after the call. Because dest is passed on
        ''' ByRef, a replacement object assigned by the second step reaches the caller's variable.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V401.CWeeklyTimer, ByRef dest As V40.CWeeklyTimer) As V40.CWeeklyTimer
            Return Hub.V53toV40.Admin.CWeeklyTimer.ConvertItem(Hub.V401toV53.Admin.CWeeklyTimer.ConvertItem(source, New V53.CWeeklyTimer), dest)
        End Function

        ''' <summary>
        ''' The list path takes no destination; the returned collection is the V53toV40 step's
        ''' return value.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As V401.Parameter.CWeeklyTimerSettingCollection) As V40.Parameter.CWeeklyTimerSettingCollection
            Return Hub.V53toV40.Admin.CWeeklyTimer.ConvertList(Hub.V401toV53.Admin.CWeeklyTimer.ConvertList(source))
        End Function

        ''' <summary>
        ''' Lunch time follows the same two-step route, with a throwaway V5.3 object in the middle.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As V401.Parameter.CLunchTime, ByRef dest As V40.Parameter.CLunchTime) As V40.Parameter.CLunchTime
            Return Hub.V53toV40.Admin.CWeeklyTimer.ConvertLunchTime(Hub.V401toV53.Admin.CWeeklyTimer.ConvertLunchTime(source, New V53.Parameter.CLunchTime), dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As V401.Parameter.COverTime, ByRef dest As V40.Parameter.COverTime) As V40.Parameter.COverTime
            Return Hub.V53toV40.Admin.CWeeklyTimer.ConvertOverTime(Hub.V401toV53.Admin.CWeeklyTimer.ConvertOverTime(source, New V53.Parameter.COverTime), dest)
        End Function

    End Class
End Namespace
