Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V20toV40.Admin

    ''' <summary>
    ''' Converts IP filtering by chaining 2.0 to 2.3, 2.3 to 3.0, then 3.0 to 4.0. Each step takes
    ''' only the previous step's type.
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' Convert old version to version current
        ''' </summary>
        ''' <param name="source">Source object. Possible null</param>
        ''' <param name="dest">Destination object if new item. Possible null</param>
        ''' <returns>dest object in version current</returns>
        Public Shared Function ConvertItem(ByVal source As DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV40.Device.AdminSetting.Network.CIPFiltering) As DataObjectV40.Device.AdminSetting.Network.CIPFiltering
            Dim objV30 As DataObjectV30.Device.AdminSetting.Network.CIPFiltering

            ' Both intermediate steps get Nothing as destination, so no caller object is used
            ' before the last step.
            objV30 = UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem( _
                            DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing)

            ' Only this final step receives the caller's ByRef dest.
            ConvertItem = UnityToUnity.V30toV40.Admin.CIPFiltering.ConvertItem(objV30, dest)
        End Function

        ''' <summary>
        ''' Convert Filtering Address Range from old property list to current version
        ''' </summary>
        ''' <param name="source">Source object to convert. Possible null.</param>
        ''' <returns>New object of converted. Possible null.</returns>
        Public Shared Function ConvertList(ByVal source As DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim objConvertedListV30 As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' A Nothing source is passed through the chain as is. What each step returns for it is
            ' decided by that step.
            objConvertedListV30 = UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList( _
                                        DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source))

            ' The 3.0 result goes to the last step as is, even if it is Nothing.
            ConvertList = UnityToUnity.V30toV40.Admin.CIPFiltering.ConvertList(objConvertedListV30)
        End Function

    End Class

End Namespace
