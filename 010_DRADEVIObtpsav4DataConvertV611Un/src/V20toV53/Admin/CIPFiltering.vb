' Converts v2 network IP filtering settings into V53 objects by chaining V20toV23, then V23toV30,
' then the V30toV53 CIPFiltering converter in DataConvertV611. There is one method for the whole
' filtering object and one for a single filtering address range parameter. There is no shared
' state.
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30
Namespace V20toV53.Admin

    Public Class CIPFiltering

#Region "CIPFiltering"

        ''' <summary>
        ''' Convert Item CIPFiltering.
        ''' </summary>
        ''' <param name="source">The source.</param>
        ''' <param name="dest">The dest.</param>
        ''' <returns>Resultset object.</returns>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV2.Device.AdminSetting.Network.CIPFiltering, _
                                                     ByRef dest As DataObjectV53.Device.AdminSetting.Network.CIPFiltering) _
                                                     As DataObjectV53.Device.AdminSetting.Network.CIPFiltering
            ' The V30 filtering object is a bridge value; the middle levels get Nothing as
            ' destination.
            Dim V30IPFiltering As DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            V30IPFiltering = DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem( _
                                                DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing)
            ' Only this step receives the caller's ByRef dest.
            Return DataConvertV611.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertItem(V30IPFiltering, dest)
        End Function

#End Region

#Region "FilteringAddressRange"

        ''' <summary>
        ''' Convert List FilteringAddressRange.
        ''' </summary>
        ''' <param name="source">The source.</param>
        ''' <returns>Resultset object.</returns>
        Public Overloads Shared Function ConvertList(ByVal source As DataObjectV2.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                                     As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Despite the ConvertList name, both input and output here are one
            ' CFilteringAddressRange object, not a collection, and no destination is taken.
            Dim V30IPFilteringParam As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            V30IPFilteringParam = DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList( _
                                         DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source))
            ' The V53 address range comes wholly from the V30toV53 ConvertList step.
            Return DataConvertV611.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertList(V30IPFilteringParam)
        End Function

#End Region

    End Class
End Namespace
