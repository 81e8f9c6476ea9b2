' Converts V4.0 IP-filtering settings and their address range to the V2.3 object types by calling
' the V40toV23 Admin library converter; it adds no checks and keeps no state.
Imports v4Object = DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network
Imports ParamObject = DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter
Imports v4Convert = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV23.Admin
Imports v2Object = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network

Namespace V40toV23.Admin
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
        Public Shared Function ConvertItem(ByVal source As v4Object.CIPFiltering, ByRef dest As v2Object.CIPFiltering) As v2Object.CIPFiltering

            ' dest is ByRef, so the caller's variable may refer to a different object once the
            ' call returns.
            Return v4Convert.CIPFiltering.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Copy AddressRangeCollection
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertList(ByVal sourceList As ParamObject.CFilteringAddressRange) As v2Object.Parameter.CFilteringAddressRange
            ' A single CFilteringAddressRange goes in, and the V2.3 range that the library returns
            ' comes out.
            Return v4Convert.CIPFiltering.ConvertList(sourceList)
        End Function

#End Region

    End Class
End Namespace
