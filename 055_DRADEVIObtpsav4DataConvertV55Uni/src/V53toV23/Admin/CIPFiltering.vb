' Converts V53 IP-filtering settings and filtering address ranges to V23 by going through V30:
' first the V55 library's V53 to V30 converter, then the V30 library's V30 to V23 converter.
Namespace V53toV23.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' Theo Administrator IPFiltering
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            Dim s As v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering = source
            Dim d As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing

            ' The V30 object comes from the return value, since d is Nothing going in; dest is
            ' given only to the second hop and is not created here when it is Nothing.
            d = v4.DataConvertV55.UnityToUnity.V53toV30.Admin.CIPFiltering.ConvertItem(s, d)
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(d, dest)
        End Function
        ''' <summary>
        ''' Theo Administrator IPFiltering
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim d As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = Nothing

            d = v4.DataConvertV55.UnityToUnity.V53toV30.Admin.CIPFiltering.ConvertList(sourceList)
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(d)
        End Function
    End Class
End Namespace
