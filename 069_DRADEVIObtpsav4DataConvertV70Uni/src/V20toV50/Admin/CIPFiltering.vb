Namespace V20toV50.Admin
    ''' <summary>
    ''' Brings IP filtering settings from 2.0 to 5.0 through the 2.3 and 3.0 converters. This class
    ''' keeps no mapping itself.
    ''' </summary>
    Public Class CIPFiltering
        ''' <summary>
        ''' Convert the CIPFiltering object from the old version to the new version
        ''' </summary>
        ''' <param name="source">The CIPFiltering object of original version</param>
        ''' <param name="dest">The CIPFiltering object of new version</param>
        ''' <returns>The CIPFiltering object of new version</returns>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Network.CIPFiltering, _
                                                     ByRef dest As v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering _
                                                     ) As v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering

            ' Receives the 3.0 result of the middle step. It starts as Nothing and only dest is
            ' handed to the 3.0→5.0 step.
            Dim tempDest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing

            ' Innermost call first: 2.0→2.3 gets Nothing as its destination, and its output feeds
            ' 2.3→3.0, whose output feeds 3.0→5.0.
            Return v4.DataConvertV70.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertItem( _
                                           v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem( _
                                           v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing) _
                                           , tempDest), dest)

        End Function

        ''' <summary>
        ''' Convert collection object from the old version to the new version
        ''' </summary>
        ''' <param name="source">The collection object of original version</param>
        ''' <returns>The collection object of new version</returns>
        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                                                    ) As v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' No step here takes a destination. Each converter's returned address range list is
            ' passed straight to the next one.
            Return v4.DataConvertV70.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertList( _
                       v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList( _
                       v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)))
        End Function

    End Class
End Namespace
