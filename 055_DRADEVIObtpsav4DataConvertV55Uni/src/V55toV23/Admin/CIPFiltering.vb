' Converts IP filtering settings from V5.5 to V2.3 in two hops. Each call first converts to the
' V3.0 model through the V55toV30 converter, then hands that intermediate result to the V30toV23
' converter and returns its output.
Option Strict On
Option Explicit On
Option Compare Binary

Namespace V55toV23.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' Convert item V5.5 to V2.3
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            ' Passing Nothing makes the V3.0 step produce a new intermediate object; only the
            ' final V2.3 step receives the caller's dest.
            Dim v31CIPFiltering As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = V55toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(v31CIPFiltering, dest)
        End Function

        ''' <summary>
        ''' Convert CFilteringAddressRange V5.5 to V2.3
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Address ranges take the same two-step route, with the V3.0 range used only as an
            ' intermediate value.
            Dim v31KvalidInfor As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = V55toV30.Admin.CIPFiltering.ConvertList(sourceList)
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(v31KvalidInfor)
        End Function
    End Class
End Namespace
