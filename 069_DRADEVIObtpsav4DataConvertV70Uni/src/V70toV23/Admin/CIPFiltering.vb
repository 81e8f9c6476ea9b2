' Converts V70 IP filtering settings and address ranges to V23 by passing each value through the
' V70-to-V30 converter and handing that result to the V30-to-V23 converter.
Imports CIPFilteringv70 = DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Network.CIPFiltering
Imports CIPFilteringv23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
Imports CFilteringAddressRangev70 = DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
Imports CFilteringAddressRangev23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

Namespace V70toV23.Admin
    Public Class CIPFiltering

#Region "ConvertItem"
        Public Overloads Shared Function ConvertItem(ByVal source As CIPFilteringv70, ByRef dest As CIPFilteringv23) As CIPFilteringv23

            ' The first stage is given Nothing, so it builds its own V30 object; the caller's dest
            ' is passed only to the final stage.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V70toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)

        End Function
#End Region

#Region "Convert UserList"

        Public Overloads Shared Function ConvertList(ByVal sourceList As CFilteringAddressRangev70) As CFilteringAddressRangev23

            ' The address range goes through the same two stages, with no target object supplied
            ' at either stage.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V70toV30.Admin.CIPFiltering.ConvertList(sourceList))

        End Function
#End Region

    End Class

End Namespace
