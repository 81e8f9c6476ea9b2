Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v3

Namespace V23toV30.Admin
    ''' <summary>
    ''' Passes V23 IP filtering data to the V30 converter unchanged. Results here are V30 objects,
    ''' so a V30 to V74 step must still follow before they fit a V74 device.
    ''' </summary>
    Public Class CIPFiltering
        ''' <summary>
        ''' Copy a item
        ''' </summary>
        ''' <param name="source">
        ''' In: Original item 
        ''' </param>
        ''' <param name="dest">
        ''' Out: Converted Item
        ''' </param>
        ''' <returns>
        ''' New converted item
        ''' </returns>
        ''' <remarks>
        '''     <para>Created 30/09/2008</para>>
        ''' </remarks>
        Public Shared Function ConvertItem(ByVal source As psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As _
            psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering


            ' Whatever the V30 converter returns is returned, and dest is handed on by reference.
            Return psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' Convert CFilteringAddressRange ( V23 --> V30 )
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>09.30.2008</remarks>
        Public Overloads Shared Function ConvertList(ByVal source As psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' This converts one address range, despite the name.
            Return psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)

        End Function

    End Class
End Namespace
