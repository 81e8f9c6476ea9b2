' Converts weekly timer settings from the V40 model to the V401 model. Every call is forwarded to
' DataConvertV401.UnityToUnity.V40toV401.Admin.CWeeklyTimer with the same arguments. The whole
' timer, the setting collection, and the lunch and overtime parameters each have their own entry
' point, so a caller can convert one part without the whole.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV40


Namespace V40toV401.Admin


Public Class CWeeklyTimer

#Region " ConvertCWeeklyTimerInfo "

    ''' <summary>
    ''' Source and dest go to the delegate unchanged, and the returned V401 timer is whatever the
    ''' delegate produces.
    ''' </summary>
    Public Overloads Shared Function ConvertItem( _
                ByVal source As DataObjectV40.Device.AdminSetting.Permanent.CWeeklyTimer, _
                ByRef dest As DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer _
                ) As DataObjectV401.Device.AdminSetting.Permanent.CWeeklyTimer

        Return DataConvertV401.UnityToUnity.V40toV401.Admin.CWeeklyTimer.ConvertItem(source, dest)

    End Function

#End Region

    ''' <summary>
    ''' Only the collection is passed, so the returned V401 collection comes entirely from the
    ''' delegate.
    ''' </summary>
    Public Overloads Shared Function ConvertList(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
        Return DataConvertV401.UnityToUnity.V40toV401.Admin.CWeeklyTimer.ConvertList(source)
    End Function

    Public Overloads Shared Function ConvertLunchTime(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DataObjectV401.Device.AdminSetting.Permanent.Parameter.CLunchTime
        Return DataConvertV401.UnityToUnity.V40toV401.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
    End Function

    ''' <summary>
    ''' Follows the same forwarding pattern as ConvertLunchTime, applied to the overtime parameter.
    ''' </summary>
    Public Overloads Shared Function ConvertOverTime(ByVal source As DataObjectV40.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime) As DataObjectV401.Device.AdminSetting.Permanent.Parameter.COverTime
        Return DataConvertV401.UnityToUnity.V40toV401.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
    End Function

End Class
End Namespace
