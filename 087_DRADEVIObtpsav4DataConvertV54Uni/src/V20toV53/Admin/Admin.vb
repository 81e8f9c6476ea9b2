' Converts network IP filtering and weekly timer settings from v2.0 to v5.3 by passing each value
' through the v2.0-to-v2.3, v2.3-to-v3.0 and v3.0-to-v5.3 converters of the same name. The item
' converters forward the caller's ByRef dest only to the last stage and give Nothing to the two
' intermediate ones. The list converters take no destination at all. No state is kept, so the
' methods are independent of one another.
Namespace V20toV53.Admin

#Region " CIPFiltering "

    ''' <summary>
    ''' CIPFilteringクラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CIPFiltering

#Region " 変換 "


#Region " v20 -> v53 "

        ''' <summary>
        ''' Converts one IP filtering setting. The innermost v2.0-to-v2.3 call runs first, and only
        ''' the outermost stage receives dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering
            Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertItem( _
                   DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem( _
                   DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        ''' Converts a filtering address range. With no destination parameter, the result is always
        ''' whatever the final stage returns.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertList( _
                   DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList( _
                   DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)))
        End Function
#End Region

#End Region

    End Class

#End Region

#Region " CWeeklyTimer "

    ''' <summary>
    ''' CWeeklyTimerクラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CWeeklyTimer

#Region " 変換 "


#Region " v20 -> v53 "

        ''' <summary>
        ''' Weekly timer item conversion uses the same three-stage chain, with the caller's dest
        ''' reaching only the v3.0-to-v5.3 stage.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.CWeeklyTimer
            Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertItem( _
                   DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertItem( _
                   DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        ''' Converts the timer setting collection; each stage's output collection is the next
        ''' stage's only input.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection
            Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertList( _
                   DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertList( _
                   DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertList(source)))
        End Function

        ''' <summary>
        ''' For lunch-time settings, the intermediate stages receive Nothing as their destination,
        ''' and dest is forwarded to the last stage.
        ''' </summary>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.CLunchTime
            Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertLunchTime( _
                   DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertLunchTime( _
                   DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertLunchTime(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        ''' Over-time settings are converted the same way. Nothing is adjusted between stages, so
        ''' the v5.3 result depends only on the three converters.
        ''' </summary>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent.Parameter.COverTime
            Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV53.Admin.CWeeklyTimer.ConvertOverTime( _
                   DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CWeeklyTimer.ConvertOverTime( _
                   DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CWeeklyTimer.ConvertOverTime(source, Nothing), Nothing), dest)
        End Function

#End Region

#End Region

    End Class

#End Region

End Namespace
