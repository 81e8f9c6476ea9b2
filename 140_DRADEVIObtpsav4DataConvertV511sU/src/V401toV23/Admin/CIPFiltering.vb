' Converts V401 IP-filtering settings into their DataObjectV23 form by forwarding to
' UnityToUnity.V401toV23.Admin.CIPFiltering. DataObjectV20 aliases the V401 source and
' DataObjectV11 the destination.
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DataObjectV11 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV20 = DRADEVIO.bt.psa.v4.DataObjectV401


Namespace V401toV23.Admin
    Public Class CIPFiltering

#Region "ConvertItem"

        ''' <summary>
        ''' dest is ByRef, so a rebinding by the forwarded call reaches the caller as well as the
        ''' return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV20.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV11.Device.AdminSetting.Network.CIPFiltering) As DataObjectV11.Device.AdminSetting.Network.CIPFiltering

            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV23.Admin.CIPFiltering.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' Despite its name, this takes and returns a single CFilteringAddressRange object, not a
        ''' collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV20.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV11.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Return DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity.V401toV23.Admin.CIPFiltering.ConvertList(sourceList)

        End Function

#End Region

    End Class

End Namespace
