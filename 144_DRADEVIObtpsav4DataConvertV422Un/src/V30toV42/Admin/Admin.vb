' Exposes V30-to-V42 conversion for administrator settings: IP filtering, and the weekly timer
' with its lunch and overtime parts. These are thin wrappers over the UnityToUnity V30toV42 Admin
' classes of the same names. Each method forwards its arguments and returns the delegate's result,
' so conversion rules are changed there, not here.
Namespace V30toV42.Admin

    Public Class CIPFiltering

        ''' <summary>
        ''' dest is ByRef, so a replacement object set by the delegate reaches the caller as well as
        ''' the returned value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.CIPFiltering
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV42.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function
        ''' <summary>
        ''' Takes a single filtering address range rather than a collection, and returns the V42
        ''' range produced by the delegate.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV42.Admin.CIPFiltering.ConvertList(source)
        End Function
    End Class

    Public Class CWeeklyTimer


        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV42.Admin.CWeeklyTimer.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Converts the whole weekly timer setting collection in one call. No destination is
        ''' passed, so the result is whatever collection the delegate returns.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV42.Admin.CWeeklyTimer.ConvertList(sourceList)
        End Function

        ''' <summary>
        ''' Lunch time and overtime parameters follow the ConvertItem pattern: an optional ByRef
        ''' destination plus the converted object as the return value.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV42.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
        End Function

        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV42.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
        End Function

    End Class

End Namespace
