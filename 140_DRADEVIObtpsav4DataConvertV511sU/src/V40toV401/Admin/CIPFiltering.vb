' Converts IP filtering settings from the V40 model to the V401 model. Each call is forwarded to
' DataConvertV401.UnityToUnity.V40toV401.Admin.CIPFiltering with the same arguments and its result
' returned, so the field mapping lives there.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device

Namespace V40toV401.Admin


Public Class CIPFiltering


#Region " ConvertCIPFiltering "

    Public Overloads Shared Function ConvertItem( _
                ByVal source As DataObjectV40.Device.AdminSetting.Network.CIPFiltering, _
                ByRef dest As DataObjectV401.Device.AdminSetting.Network.CIPFiltering _
                ) As DataObjectV401.Device.AdminSetting.Network.CIPFiltering

        Return DataConvertV401.UnityToUnity.V40toV401.Admin.CIPFiltering.ConvertItem(source, dest)

    End Function

#End Region



    ''' <summary>
    ''' Converts a single address range. No destination is supplied, so the returned V401 object
    ''' comes from the delegate.
    ''' </summary>
    Public Overloads Shared Function ConvertList(ByVal source As DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Return DataConvertV401.UnityToUnity.V40toV401.Admin.CIPFiltering.ConvertList(source)
    End Function


End Class
End Namespace
