' Forwards IP filtering conversions from DataObjectV23 to DataObjectV401 to the same-named methods
' of DataConvertV401.UnityToUnity.V23toV401.Admin.CIPFiltering. It adds no logic and holds no
' state.
Namespace V23toV401.Admin

    '* Class for Convert
    ' * [4.0.0.0]  '13/08/06
    Public Class CIPFiltering

#Region "ConvertItem "

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.CIPFiltering

            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V23toV401.Admin.CIPFiltering.ConvertItem(source, dest)

        End Function

#End Region

#Region "ConvertList"

        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' No destination is taken, so the result is whatever address-range object the callee
            ' returns.
            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V23toV401.Admin.CIPFiltering.ConvertList(source)

        End Function

#End Region

    End Class  ' End Class 
End Namespace
