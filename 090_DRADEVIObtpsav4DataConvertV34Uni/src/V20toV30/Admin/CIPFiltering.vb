Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter

' 20141208 Modify -->
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter
' 20141208 Modify <--

Namespace V20toV30.Admin
''' <summary>
''' Class Convertion V20 to V30
''' </summary>
''' <remarks>
''' <para>Create 2013/03/11</para>
''' </remarks>
Public Class CIPFiltering

    ''' <summary>
    ''' Create a item from V20 to V30
    ''' </summary>
    ''' <param name="source">CIPFiltering - object source</param>
    ''' <param name="dest">ref CIPFiltering - Object to fill</param>
    ''' <returns>CIPFiltering</returns>
    ''' <remarks>
    ''' <para>Created 2013/03/06</para>
    ''' </remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, _
                                       ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
        '--> Deja que DataConvertV23 resuelva todo (mas Juntas)
        '--> Convert V20 to V23
        Dim iSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
        ' Two hops, V20 to V23 and then V23 to V30. Nothing is passed as the intermediate
        ' destination, so only the object returned by the V23 layer carries data forward. The
        ' caller's dest is only given to the final step.
        iSource = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing)
        '--> Convert V23 a V30
        Return V23toV30.Admin.CIPFiltering.ConvertItem(iSource, dest)

    End Function


    ''' <summary>
    ''' Convert List of object V20 to V30
    ''' </summary>
    ''' <param name="source">CFilteringAddressRange</param>
    ''' <returns>CFilteringAddressRange</returns>
    ''' <remarks>
    ''' <para>Create 2013/03/11</para>
    ''' </remarks>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        '--> Deja que DataConvertV23 resuelva todo (mas Juntas)
        '--> Convert V20 to V23
        Dim iSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' Takes no destination, so the V30 address range is whatever the V23-to-V30 ConvertList
        ' returns. Any failure in either hop reaches the caller unchanged.
        iSource = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)
        '--> Convert V23 a V30
        Return V23toV30.Admin.CIPFiltering.ConvertList(iSource)

    End Function

End Class
End Namespace
