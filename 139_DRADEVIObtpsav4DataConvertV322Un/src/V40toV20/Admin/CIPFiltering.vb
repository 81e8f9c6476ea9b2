' Hands V4.0 IP-filtering settings and their address range to the V40toV20 library converter and
' returns the V2.0 result, adding no checks and keeping no state.
Imports v4Object = DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network
Imports ParamObject = DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter
Imports v4Convert = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV20.Admin

Namespace V40toV20.Admin
    Public Class CIPFiltering

#Region "Shared Function"

        ''' <summary>
        ''' Copy CIPFiltering 
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertItem(ByVal source As v4Object.CIPFiltering, ByRef dest As v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As v2.DataObject.Device.AdminSetting.Network.CIPFiltering

            ' dest is ByRef, so the caller's variable can hold a different object after the call;
            ' the v2 types are written out in full because this file has no alias for them.
            Return v4Convert.CIPFiltering.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Copy AddressRangeCollection
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertList(ByVal sourceList As ParamObject.CFilteringAddressRange) As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Takes one CFilteringAddressRange, not a collection, and returns whatever V2.0 range
            ' the library gives back.
            Return v4Convert.CIPFiltering.ConvertList(sourceList)
        End Function

#End Region

    End Class
End Namespace
