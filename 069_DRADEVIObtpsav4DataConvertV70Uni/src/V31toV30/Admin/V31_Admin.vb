' Exposes the version 3.1 to 3.0 admin converters for IP filtering and the weekly timer under this
' assembly's V31toV30.Admin namespace. Each method passes its arguments straight to the same-named
' method of the matching DataConvertV31 class and returns that result as is, doing no mapping
' itself. ConvertItem, ConvertLunchTime and ConvertOverTime take dest ByRef and pass it on to the
' called method.
#Region " CIPFiltering "

Namespace V31toV30.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' Defaulting a Nothing dest and mapping the fields both happen in the DataConvertV31
        ''' method; no checks are added here.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' One address-range parameter object goes in, and the converted one from DataConvertV31
        ''' comes back.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CIPFiltering.ConvertList(sourceList)
        End Function

    End Class
End Namespace

#End Region

#Region " CWeeklyTimer "

Namespace V31toV30.Admin
    Public Class CWeeklyTimer

#Region " Convert Unity To Ver3.0"

#Region " Convert　"

        ''' <summary>
        ''' オートパワーオフ情報データ変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.CWeeklyTimer, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.CWeeklyTimer

            ' Forwards with dest passed by reference and returns whatever DataConvertV31 produces.
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CWeeklyTimer.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' オートパワーオフ情報データ変換
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CWeeklyTimerSettingCollection

            ' The collection returned is the one DataConvertV31 builds; nothing is allocated here.
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CWeeklyTimer.ConvertList(sourceList)

        End Function

        ''' <summary>
        ''' Ver.3.1 => Ver.3.0 にデータ変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertLunchTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.CLunchTime, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.CLunchTime

            ' Lunch-time and over-time settings are forwarded the same way, each with its own
            ' dest.
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CWeeklyTimer.ConvertLunchTime(source, dest)

        End Function

        ''' <summary>
        ''' Ver.3.1 => Ver.3.0 にデータ変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertOverTime(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Permanent.Parameter.COverTime, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Permanent.Parameter.COverTime

            ' Returns the DataConvertV31 result unchanged, so its treatment of Nothing input
            ' applies here as well.
            Return DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CWeeklyTimer.ConvertOverTime(source, dest)

        End Function

#End Region ' Convert　

#End Region

    End Class
End Namespace

#End Region
