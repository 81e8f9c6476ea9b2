' Converts IP filtering settings from the DataObjectV41 network admin objects to their
' DataObjectV40 counterparts. Both methods forward their arguments to the same-named class in
' DataConvertV41.UnityToUnity.V41toV40.Admin and return its result, so this class adds no state or
' ordering rules.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter

Namespace V41toV40.Admin

    Public Class CIPFiltering

        ''' <summary>
        ''' CIPFiltering のコピー
        ''' </summary>
        ''' <param name="source">コピー元のCIPFiltering</param>
        ''' <param name="dest">コピー後のCIPFiltering</param>
        ''' <returns>コピーしたCIPFiltering</returns>
        Public Shared Function ConvertItem _
         (ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering

            ' source and the ByRef dest go on unchanged, and the returned CIPFiltering is the
            ' delegate's result.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV40.Admin.CIPFiltering.ConvertItem(source, dest)

        End Function


        ''' <summary>
        ''' CIPFiltering のコピー
        ''' </summary>
        ''' <param name="sourceList">コピー元のCIPFiltering</param>
        ''' <returns>コピーしたCIPFiltering</returns>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As CFilteringAddressRange

            ' Despite the List name, the argument and result here are each a single
            ' CFilteringAddressRange object, not a collection. It is handed as is to the
            ' UnityToUnity ConvertList.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV40.Admin.CIPFiltering.ConvertList(sourceList)

        End Function

    End Class

End Namespace
