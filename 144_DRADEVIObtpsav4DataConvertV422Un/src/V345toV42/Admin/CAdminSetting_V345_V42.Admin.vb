' Converts V345 administrator settings for IP filtering and the weekly timer into V42 objects.
' Each call is forwarded, with its arguments unchanged, to the same-named member in
' DataConvertV42.UnityToUnity.V345toV42.Admin, and that member's result is returned. Neither class
' keeps state, so the methods can be called in any order.
Option Strict On

Namespace V345toV42.Admin

#Region "IPフィルタリング"
    Public Class CIPFiltering
        ''' <summary>
        ''' dest is ByRef and is passed on ByRef, so a destination object that the called converter
        ''' supplies or replaces reaches the caller both through dest and through the return value.
        ''' </summary>
        Public Shared Shadows Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.CIPFiltering, _
                                                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.CIPFiltering _
                                                    ) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.CIPFiltering
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V345toV42.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function
        ''' <summary>
        ''' Takes only the source address-range object and returns the converted V42 address range;
        ''' no existing destination is involved.
        ''' </summary>
        Public Shared Shadows Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                                                    ) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V345toV42.Admin.CIPFiltering.ConvertList(sourceList)
        End Function
    End Class
#End Region

#Region "週間タイマー"
    Public Class CWeeklyTimer
        ''' <summary>
        ''' Converts the whole weekly timer item; the lunch-time and overtime parameter objects can
        ''' also be converted on their own through the forwarders below, with the same ByRef
        ''' destination handling.
        ''' </summary>
        Public Shared Shadows Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.CWeeklyTimer, _
                                                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer _
                                                    ) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.CWeeklyTimer
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V345toV42.Admin.CWeeklyTimer.ConvertItem(source, dest)
        End Function
        ''' <summary>
        ''' Converts a collection of weekly timer settings from the source alone and returns the V42
        ''' collection.
        ''' </summary>
        Public Shared Shadows Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection _
                                                    ) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V345toV42.Admin.CWeeklyTimer.ConvertList(sourceList)
        End Function
        ''' <summary>
        ''' Like ConvertOverTime, this forwards to the CWeeklyTimer converter in the V42 library
        ''' rather than to a separate class.
        ''' </summary>
        Public Shared Shadows Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.CLunchTime, _
                                                        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime _
                                                        ) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V345toV42.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)
        End Function
        Public Shared Shadows Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent.Parameter.COverTime, _
                                                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime _
                                                    ) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent.Parameter.COverTime
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V345toV42.Admin.CWeeklyTimer.ConvertOverTime(source, dest)
        End Function
    End Class
#End Region

End Namespace
