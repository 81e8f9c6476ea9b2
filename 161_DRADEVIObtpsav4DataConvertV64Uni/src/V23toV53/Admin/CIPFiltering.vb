' Converts IP filtering settings and address ranges from V23 to V53. It chains the V30 library's
' V23toV30 routine with the V64 library's V30toV53 routine, holding a V30 object in between.
Imports DRADEVIO.bt.psa
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Namespace V23toV53.Admin
    ''' <summary>
    ''' Convert Backup data between version 2.1 and  version 5.3 
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' Copy data from version 2.1 to 5.3
        ''' </summary>
        ''' <param name="source">Source data (version 2.1)</param>
        ''' <param name="dest">Destination data </param>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering) As v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering

            Dim midobjV30 As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            ' Passing Nothing keeps the caller's dest out of the first stage; the V30 result is
            ' what the second stage reads.
            midobjV30 = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)

            Return v4.DataConvertV64.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertItem(midobjV30, dest)
        End Function

        ''' <summary>
        ''' ConvertList
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim midobjV30 As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Address ranges follow the same two stages, with no destination supplied to either.
            midobjV30 = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)
            Return v4.DataConvertV64.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertList(midobjV30)
        End Function
    End Class
End Namespace
