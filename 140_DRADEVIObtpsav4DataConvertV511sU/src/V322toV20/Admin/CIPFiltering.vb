' Forwards IP filtering conversions from the V322 network setting objects to the v2 ones,
' delegating each call unchanged to DataConvertV322's UnityToUnity.V322toV20.Admin.CIPFiltering.
Namespace V322toV20.Admin
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.CIPFiltering _
                                       , ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering _
                                       ) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering

            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV20.Admin.CIPFiltering.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' The argument and the result are single CFilteringAddressRange objects; the delegated
        ''' method does the conversion itself.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                                           ) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV20.Admin.CIPFiltering.ConvertList(sourceList)

        End Function


    End Class

End Namespace
