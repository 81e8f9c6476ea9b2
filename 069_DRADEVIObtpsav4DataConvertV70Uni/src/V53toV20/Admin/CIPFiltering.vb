' Converts V53 IP filtering settings to the V20 form by passing them through the V53-to-V30,
' V30-to-V23 and V23-to-V20 converters in that order. Intermediate steps get Nothing as their
' destination.
Imports DRADEVIO.bt.psa.v2

Namespace V53toV20.Admin

    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DataObject.Device.AdminSetting.Network.CIPFiltering) As DataObject.Device.AdminSetting.Network.CIPFiltering
            Return DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem( _
                    DataConvertV70.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem( _
                     DataConvertV70.UnityToUnity.V53toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)
        End Function


        ''' <summary>
        ''' Applies the same three-step chain to the filtering address range data, returning the V20
        ''' result from the last step.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList( _
                    DataConvertV70.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList( _
                     DataConvertV70.UnityToUnity.V53toV30.Admin.CIPFiltering.ConvertList(sourceList)))
        End Function

    End Class

End Namespace
