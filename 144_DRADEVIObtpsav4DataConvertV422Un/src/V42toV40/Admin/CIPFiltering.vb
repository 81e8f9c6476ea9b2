' Converts V42 IP filtering settings and their filtering address range to the V40 types by handing
' each call straight to the same-named method in
' DataConvertV42.UnityToUnity.V42toV40.Admin.CIPFiltering.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter
Namespace V42toV40.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' Convert One Data Entity
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks>className:AdminDeviceSetting;</remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV40.Device.AdminSetting.Network.CIPFiltering) As DataObjectV40.Device.AdminSetting.Network.CIPFiltering
            ' dest is ByRef and the converted object is also returned, so callers may keep either
            ' one.
            Return DataConvertV42.UnityToUnity.V42toV40.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Empty Class for Filtering Address Range
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks>className:AdminDeviceSetting;</remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV42.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As CFilteringAddressRange
            ' Despite its name, it takes a single CFilteringAddressRange, not a list, and returns
            ' its V40 counterpart.
            Return DataConvertV42.UnityToUnity.V42toV40.Admin.CIPFiltering.ConvertList(sourceList)
        End Function
    End Class
End Namespace
