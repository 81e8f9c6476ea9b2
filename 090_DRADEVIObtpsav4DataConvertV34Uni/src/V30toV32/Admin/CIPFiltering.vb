' Turns V3.0 IP filtering settings and their address range parameter into the V3.2 types. Each
' call is forwarded to v3.DataConvertV32.UnityToUnity.V30toV32.Admin.CIPFiltering and its result
' is returned as is, with no checks or state of its own.
Imports v20_Filtering = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports v23_Filtering = DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network

Namespace V30toV32.Admin

    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As v20_Filtering.CIPFiltering _
                                     , ByRef dest As v23_Filtering.CIPFiltering) As v23_Filtering.CIPFiltering
            Dim result As v23_Filtering.CIPFiltering = _
                v3.DataConvertV32.UnityToUnity.V30toV32.Admin.CIPFiltering.ConvertItem(source, dest)

            Return result
        End Function

        ''' <summary>
        ''' This takes a single address range object. Unlike ConvertItem, it has no destination
        ''' argument to fill.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v20_Filtering.Parameter.CFilteringAddressRange) _
                                            As v23_Filtering.Parameter.CFilteringAddressRange

            Dim result As v23_Filtering.Parameter.CFilteringAddressRange = _
                v3.DataConvertV32.UnityToUnity.V30toV32.Admin.CIPFiltering.ConvertList(source)

            Return result
        End Function

    End Class
End Namespace
