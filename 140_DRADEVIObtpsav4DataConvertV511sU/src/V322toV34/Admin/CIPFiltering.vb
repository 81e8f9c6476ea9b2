Imports DataObjectV34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports DataObjectV322 = DRADEVIO.bt.psa.v4.DataObjectV322

Namespace V322toV34.Admin

    ''' <summary>
    ''' IP filtering settings from V322 to V34. Both methods pass straight to DataConvertV34's
    ''' CIPFiltering and add no checks.
    ''' </summary>
    Public Class CIPFiltering


#Region "Public method"

        ''' <summary>
        ''' Convert the item.
        ''' </summary>
        ''' <param name="source">Source item.</param>
        ''' <param name="dest">Destination item.</param>
        ''' <returns>Destinaion item if it's converted. Otherwise return null.</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem( _
                ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.CIPFiltering, _
                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering _
            ) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering

            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV34.Admin.CIPFiltering.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' Convert list
        ''' </summary>
        ''' <param name="source">Source data</param>
        ''' <returns>return convereted list</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
            ) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Despite its name, this takes and returns a single CFilteringAddressRange, not a
            ' collection.
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V322toV34.Admin.CIPFiltering.ConvertList(source)

        End Function


#End Region

    End Class

End Namespace
