' Converts IP filtering settings from the V5.0 model down to V2.0 by chaining three single-step
' converters: V5.0 to V3.0, V3.0 to V2.3, then V2.3 to V2.0. ConvertItem chains the whole
' filtering object and ConvertList the address-range parameter. Neither does any field mapping
' itself, so every conversion rule lives in the step converters, and the chain must follow the
' version order.
Imports InDataV20 = DRADEVIO.bt.psa.v2.DataObject
Imports InDataV50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports OutDataV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports OutDataV20 = DRADEVIO.bt.psa.v2.DataObject
Imports OutDataV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports ConvItemV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering
Imports ConvItemTo23 = DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV23.Admin.CIPFiltering
Imports ConvItemV30 = DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V50toV30.Admin.CIPFiltering

Namespace V50toV20.Admin
    Public Class CIPFiltering
        'Update 20140528 Start
        '-----------------------------------------------------------------------------------------
        ' Summary : Conversion function of setting of IPv4/IPv6 setting parameters
        '-----------------------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As InDataV50.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As OutDataV20.Device.AdminSetting.Network.CIPFiltering) _
                                           As OutDataV20.Device.AdminSetting.Network.CIPFiltering

            Dim tmpPrevVer1 As OutDataV23.Device.AdminSetting.Network.CIPFiltering
            Dim tmpPrevVer As OutDataV30.Device.AdminSetting.Network.CIPFiltering = Nothing
            ' Both intermediate steps are given Nothing as their target, so only the final step
            ' writes into the caller's dest, and whatever that step returns is passed straight
            ' back.
            tmpPrevVer1 = ConvItemTo23.ConvertItem(ConvItemV30.ConvertItem(source, tmpPrevVer), Nothing)
            Return ConvItemV23.ConvertItem(tmpPrevVer1, dest)
        End Function
        'Update 20140528 End

        '-----------------------------------------------------------------------------------------
        ' Summary : Conversion function of Allow setting of IPv4/IPv6 setting parameters
        '-----------------------------------------------------------------------------------------
        Public Shared Function ConvertList( _
                                           ByVal sourceList As InDataV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As InDataV20.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim tmpPrevVer As OutDataV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            'Update 20140528 Start
            tmpPrevVer = ConvItemTo23.ConvertList(ConvItemV30.ConvertList(sourceList))
            ' The V2.0 range comes from the last step; the declared return type uses the InDataV20
            ' alias, which names the same namespace as OutDataV20.
            Return ConvItemV23.ConvertList(tmpPrevVer)
            'Update 20140528 End
        End Function


    End Class
End Namespace
