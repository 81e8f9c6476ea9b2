Namespace V23toV30.Admin
''' <summary>
''' Exposes the V23 to V30 IP filtering conversion under the V55 namespace. Both methods forward to
''' the class of the same name in DataConvertV30, so any change to the conversion rules belongs
''' there.
''' </summary>
Public Class CIPFiltering
    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''     CIPフィルタリング V23 を V30 に変換する.
    ''' </summary>
    ''' <param name="source">変換元データクラス V23</param>
    ''' <param name="dest">変換先データクラス V30</param>
    ''' <returns>CIPFilteringクラス</returns>
    ''' <remarks>
    ''' <para>Histroy:</para>
    ''' <specialSpecificationsDesign>
    ''' </specialSpecificationsDesign>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
        ' source and dest are passed on unchanged. The result is whatever the DataConvertV30 call
        ' returns.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, dest)
    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''     CIPフィルタリング V23 を V30 に変換する.
    ''' </summary>
    ''' <param name="source">変換元データクラス V23</param>
    ''' <returns>CFilteringAddressRangeクラス</returns>
    ''' <remarks>
    ''' <para>Histroy:</para>
    ''' <specialSpecificationsDesign>
    ''' </specialSpecificationsDesign>
    ''' </remarks>
    ''' --------------------------------------------------------------------------------
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' Converts one address range object, not a collection, and takes no destination.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)
    End Function

End Class
End Namespace
