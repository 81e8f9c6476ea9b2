' Converts V3.1 network IP-filtering settings to their V4.2 counterparts by forwarding each call
' to the same-named class in DataConvertV42.UnityToUnity.V31toV42.Admin. Neither method reads or
' changes the data itself, and results come back exactly as that class returns them.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.Parameter

Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter

Namespace V31toV42.Admin
    ''' <summary>
    ''' CIPFiltering
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CIPFiltering

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' CIPFiltering
        ''' </summary>
        ''' <param name="source">CIPFiltering(Array)</param>
        ''' <param name="dest">CIPFiltering(ref Array)</param>
        ''' <returns>
        ''' </returns>
        ''' <remarks>
        ''' </remarks>
        '------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.CIPFiltering
            ' dest is ByRef and is handed on by reference. Whatever object the delegated
            ' ConvertItem assigns to it is what the caller's variable holds afterwards, and that
            ' object is also the return value.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V31toV42.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function

        '------------------------------------------------------------------------------
        ''' <summary>
        ''' CAddressRange
        ''' </summary>
        ''' <param name="source">CAddressRange(Array)</param>
        ''' <returns>
        ''' </returns>
        ''' <remarks></remarks>
        '------------------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Takes one CFilteringAddressRange rather than a collection of them. It returns the
            ' single converted V4.2 range produced by the delegated ConvertList, and no
            ' destination object is supplied.
            Return DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V31toV42.Admin.CIPFiltering.ConvertList(source)
        End Function

    End Class
End Namespace
