' Converts V41 IP-filtering settings to the V2 form by forwarding each call unchanged to the
' same-named class in the DataConvertV41 library. Null handling and the result therefore come
' entirely from that class.
Imports CV2 = DRADEVIO.bt.psa.v2.DataObject
Imports CV41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports DV2 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports DV41 = DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports D41AdminSet = DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting
Imports D41Network = DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network
Imports D41Para = DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter

Namespace V41toV20.Admin

    Public Class CIPFiltering

        ''' <summary>
        ''' Item 単体を v4 v1 にかえる
        ''' </summary>
        ''' <param name="source">旧Item</param>
        ''' <param name="dest">新Item</param>
        ''' <returns>新Item</returns>
        Public Shared Function ConvertItem(ByVal source As D41Network.CIPFiltering _
                                        , ByRef dest As DV2.AdminSetting.Network.CIPFiltering) As DV2.AdminSetting.Network.CIPFiltering

            ' dest is passed on ByRef, so if the called method assigns it, the caller's variable
            ' sees the new object.
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV20.Admin.CIPFiltering.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' Takes a single address-range object and returns the V2 object produced by the delegated
        ''' call.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As D41Para.CFilteringAddressRange) As DV2.AdminSetting.Network.Parameter.CFilteringAddressRange

            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV20.Admin.CIPFiltering.ConvertList(sourceList)

        End Function

    End Class
End Namespace
