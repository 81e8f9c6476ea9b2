' Forwards V401-to-V20 IP filtering conversion, for the whole setting and for an address range, to
' the matching class under DataConvertV401.UnityToUnity.V401toV20, adding no logic.
Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject

Namespace V401toV20.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.AdminSetting.Network.CIPFiltering _
         , ByRef dest As DataObjectV20.Device.AdminSetting.Network.CIPFiltering) _
         As DataObjectV20.Device.AdminSetting.Network.CIPFiltering
            ' dest is ByRef here, so a new object the delegate assigns to it reaches the caller.
            Return DataConvertV401.UnityToUnity.V401toV20.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV20.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return DataConvertV401.UnityToUnity.V401toV20.Admin.CIPFiltering.ConvertList(sourceList)
        End Function
    End Class
End Namespace
