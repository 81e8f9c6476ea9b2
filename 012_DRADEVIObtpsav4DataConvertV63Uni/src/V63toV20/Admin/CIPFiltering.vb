' Converts IP filtering settings, and single filtering address ranges, from the V63 model to V20
' by running the V63-to-V30, V30-to-V23 and V23-to-V20 converters in turn.
Namespace V63toV20.Admin

    ''' <summary>
    ''' CIPv4Filtering Conversion
    ''' </summary>
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As V4.DataObjectV63.Device.AdminSetting.Network.CIPFiltering, ByRef dest As V2.DataObject.Device.AdminSetting.Network.CIPFiltering) As V2.DataObject.Device.AdminSetting.Network.CIPFiltering
            Dim objectV23 As V2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            objectV23 = V4.DataConvertV63.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(V4.DataConvertV63.UnityToUnity.V63toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing)

            ' Storing the last stage's result in the ByRef dest points the caller's own variable
            ' at the converted object, as well as returning it.
            dest = V2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(objectV23, dest)
            Return dest
        End Function ' ConvertItem

        ''' <summary>
        ''' Despite its name, this works on one address range object rather than a collection, and
        ''' passes it through the same three stages.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As V4.DataObjectV63.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim objectV30 As V3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            objectV30 = V4.DataConvertV63.UnityToUnity.V63toV30.Admin.CIPFiltering.ConvertList(sourceList)
            Dim objectV23 As V2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            objectV23 = V4.DataConvertV63.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(objectV30)
            Return V2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(objectV23)
        End Function
    End Class

End Namespace
