' Converts V50 IP filtering settings and address ranges down to the V20 format by passing them
' through three converters in turn: V50 to V30, V30 to V23, then V23 to V20. No field is mapped
' directly in this class.
#Region " Option Definitions "

Option Strict On
Option Explicit On

#End Region

#Region " Imports Definitions "

Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network
Imports v2IPFiltering = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering
Imports v2FilteringAddressRange = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

#End Region

Namespace V50toV20.Admin
Public Class CIPFiltering

#Region " Copy Item Method "

    Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v2IPFiltering) As v2IPFiltering

#Region " Convert Item "

        ' The two inner steps get Nothing as target, so each builds a fresh intermediate object.
        ' Only the last step receives the caller's dest, and its result is returned.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem( _
                          DataConvertv5211.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem( _
                            DataConvertv5211.UnityToUnity.V50toV30.Admin.CIPFiltering.ConvertItem(source, Nothing) _
                          , Nothing) _
                        , dest _
                        )

#End Region

    End Function

#End Region

#Region " Copy List Method "

    Public Shared Function ConvertList(ByVal sourceList As DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
    ) As v2FilteringAddressRange

#Region " Convert List "

        ' The same chain of three steps is applied to a single address-range object, and the
        ' intermediate results are not kept.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList( _
                  DataConvertv5211.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList( _
                    DataConvertv5211.UnityToUnity.V50toV30.Admin.CIPFiltering.ConvertList(sourceList)))

#End Region

    End Function

#End Region

End Class
End Namespace
