Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.DataConvertV23

Namespace V30toV20.Admin

''' <summary>
''' Provides methods to convert IPFiltering data objects to V2.0 format.
''' </summary>
Public Class CIPFiltering

#Region "IPFiltering"
    ''' <summary>
    ''' Converts the data from V3.0 to V2.0 format of a single IPFiltering item.
    ''' </summary>
    ''' <param name="source">The V3.0 item to convert</param>
    ''' <param name="dest">The converted V2.0 item.</param>
    ''' <returns>The converted V2.0 item</returns>
    Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, ByRef dest As Device.AdminSetting.Network.CIPFiltering) As Device.AdminSetting.Network.CIPFiltering
        ' Chains V3.0 to V2.3 to V2.0. The inner step gets Nothing since dest has the V2.0 type
        ' and belongs only to the outer step.
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(V30toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
    End Function
#End Region

#Region "List"
    ''' <summary>
    ''' Converts the data from V3.0 to V2.0 format of a single CFilteringAddressRange item.
    ''' </summary>
    ''' <param name="sourceList">The V3.0 item to convert</param>
    ''' <returns>The converted V2.0 item</returns>
    Public Shared Function ConvertList(ByVal sourceList As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' Despite the List name, this takes and returns a single address range, and no collection
        ' is iterated here.
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(V30toV23.Admin.CIPFiltering.ConvertList(sourceList))
    End Function
#End Region

End Class
End Namespace
