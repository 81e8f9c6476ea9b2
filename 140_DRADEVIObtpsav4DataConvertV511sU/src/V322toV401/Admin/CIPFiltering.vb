' Converts the network IP-filtering admin setting from V322 to V401. Both methods forward
' unchanged to the CIPFiltering class under DataConvertV401.UnityToUnity.V322toV401.Admin, and no
' state is kept here.
Imports V322 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401

Namespace V322toV401.Admin

    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.CIPFiltering _
                                             , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.CIPFiltering _
                                ) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.CIPFiltering

            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V322toV401.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Takes a single V322 address-range object and returns a new V401 one. There is no dest
        ''' argument.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As V322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                   As V401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V322toV401.Admin.CIPFiltering.ConvertList(source)
        End Function

    End Class

End Namespace
