Option Strict On
Option Explicit On
Option Infer Off

Imports POLV4 = DRADEVIO.bt.psa.v4.DataObjectV322
Imports POLV2 = DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V322toV23.Admin

    ''' <summary>
    ''' IP filter conversion to V23 is forwarded entirely to DataConvertV322. Only the V30 target
    ''' has its own implementation, in the V322toV30 Admin CIPFiltering.
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' Convert IPFilter setting between version
        ''' </summary>
        ''' <param name="source">[IN] IPFilter setting in version</param>
        ''' <returns>IPFilter setting in v23</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As POLV4.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As POLV2.Device.AdminSetting.Network.CIPFiltering) _
                                            As POLV2.Device.AdminSetting.Network.CIPFiltering
            ' dest is handed on as given. Take the converted setting from the return value.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV23.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function


        ''' <summary>
        ''' Convert a collection from one to another
        ''' </summary>
        ''' <param name="sourceList">[IN] Source collection</param>
        ''' <returns>Target collection</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As POLV4.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                                As POLV2.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' This takes a single CFilteringAddressRange, not a collection, and returns a single
            ' converted range.
            Return DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV23.Admin.CIPFiltering.ConvertList(sourceList)
        End Function

    End Class

End Namespace
