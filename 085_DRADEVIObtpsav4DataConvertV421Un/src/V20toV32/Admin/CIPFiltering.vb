' Converts V2 network IP filtering settings to V32 by passing them through the V20-to-V23,
' V23-to-V30 and V30-to-V32 converters in that order. ConvertItem handles the whole filtering
' setting and ConvertList its address range parameter; both return the result of the last stage.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity

Namespace V20toV32.Admin
    Public Class CIPFiltering

#Region "Public Functions"
        Public Shared Function ConvertItem(ByVal source As V2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering) As v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering
            Dim convertSource As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            Dim tmpConverted As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            Dim converted As v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering

            ' Intermediate stages get Nothing as destination, so only dest, passed ByRef to the
            ' final stage, can be filled or replaced for the caller.
            convertSource = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing)
            tmpConverted = v4.DataConvertV421.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(convertSource, Nothing)
            converted = v4.DataConvertV421.UnityToUnity.V30toV32.Admin.CIPFiltering.ConvertItem(tmpConverted, dest)
            'Return
            Return converted
        End Function


        Public Shared Function ConvertList(ByVal source As V2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim tmpConverted As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim converted As v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' The V20-to-V23 conversion is nested as the argument of the V23-to-V30 call, so the
            ' V23 address range is never kept in a local; no caller destination is involved and
            ' each stage returns a new range built from the previous one.
            tmpConverted = v4.DataConvertV421.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(V2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source))
            converted = v4.DataConvertV421.UnityToUnity.V30toV32.Admin.CIPFiltering.ConvertList(tmpConverted)

            'Return
            Return converted
        End Function
#End Region

    End Class
End Namespace
