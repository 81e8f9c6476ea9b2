' Converts IP filtering settings from V401 to V32 network admin objects by forwarding both public
' calls unchanged to DataConvertV401.UnityToUnity.V401toV32.Admin.CIPFiltering.
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v3.DataObjectV32
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine

Namespace V401toV32.Admin

    Public Class CIPFiltering

        Public Shared Function ConvertItem( _
        ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.CIPFiltering, _
        ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering
            ' dest is ByRef, so a replacement assigned by a ByRef delegated method also updates
            ' the caller's variable; the returned object is passed back unchanged.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV32.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function

        '---------------------------------------------------------------------------
        '   概要    :   CFilteringAddressRange
        '   戻り    :   CFilteringAddressRange
        '---------------------------------------------------------------------------
        Public Shared Function ConvertList( _
        ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Despite its name, this takes and returns a single CFilteringAddressRange object
            ' rather than a collection type, as the declared parameter and return types show.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV32.Admin.CIPFiltering.ConvertList(sourceList)
        End Function

    End Class

End Namespace
