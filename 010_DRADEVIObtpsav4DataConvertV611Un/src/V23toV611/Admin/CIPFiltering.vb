' Converts the administrator IP filtering settings from V2.3 to V6.11 through V3.0. The
' V2.3-to-V3.0 converter runs first, and its output feeds the V3.0-to-V6.11 converter. One method
' handles the whole filtering object and one handles a single address range, and neither maps any
' fields itself.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network,
    DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network,
    DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network,
    DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter,
    DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.Parameter,
    DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV611.Admin

Namespace V23toV611.Admin
    ''' <summary>
    ''' Admin Filtering  V2.3 -> V6.11
    ''' </summary>
    Public Class CIPFiltering
        ''' <summary>
        ''' admin ip filtering by V23
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.CIPFiltering
            Dim Temp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            ' Stage one gets Nothing as its destination and returns its own V3.0 filtering object.
            ' The caller's dest is used only by stage two.
            Temp = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV611.Admin.CIPFiltering.ConvertItem(Temp, dest)
        End Function

        ''' <summary>
        ''' admin ip filtering by V23
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Address ranges take no destination in either stage. The V6.11 range returned is
            ' whatever the second stage creates from this V3.0 range.
            Dim Temp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)
            Return DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV611.Admin.CIPFiltering.ConvertList(Temp)


        End Function

    End Class
End Namespace
