' Converts v2 weekly-timer settings, their collection, and the lunch-time and overtime parameters
' into v6.5 objects by chaining three step converters: v2 to v2.3, v2.3 to v3.0, and v3.0 to v6.5.
' The innermost call runs first and its result feeds the next one, so each step sees only the
' output of the step before it. The intermediate steps get Nothing as their destination, and only
' the last step receives the caller's dest.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.common.Define
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting

Namespace V20toV65.Admin
    ''' <summary>
    ''' Every method is Shared, so callers use the class name and need no instance.
    ''' </summary>
    Public Class CWeeklyTimer
#Region "Constructors"
        Public Sub New()
        End Sub
#End Region
#Region "Public Methods"
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.CWeeklyTimer

            ' dest is ByRef here, so if the v3.0-to-v6.5 step assigns its own ByRef parameter, the
            ' caller's variable sees that object too. Whatever that step returns is handed
            ' straight back.
            Return DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV65.Admin.CWeeklyTimer.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing), dest)

        End Function

        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) _
        As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' Collection conversion takes no destination. The collection each step returns is the
            ' only input to the next step.
            Return DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV65.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)))

        End Function

#End Region

#Region "Helper method"
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.CLunchTime
            ' Lunch time is converted on its own, outside the weekly timer, through the same
            ' three-step chain.
            Return DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV65.Admin.CWeeklyTimer.ConvertLunchTime(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing), dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, _
           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Overtime follows the same chain, with the caller's dest reaching only the
            ' v3.0-to-v6.5 step.
            Return DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V30toV65.Admin.CWeeklyTimer.ConvertOverTime(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing), dest)
        End Function
#End Region


    End Class
End Namespace
