' Converts IP filtering settings from the V51 data model down to V23 by chaining two existing
' converters, V51 to V30 and then V30 to V23, with no field mapping of its own.
Imports Marvin = DRADEVIO.bt.psa
Imports v2V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports v2Plugin = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace v51toV23.Admin

    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV51.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v2V23.Device.AdminSetting.Network.CIPFiltering) As v2V23.Device.AdminSetting.Network.CIPFiltering


            ' The first stage is given Nothing as its destination, so the caller's dest reaches
            ' only the second stage, and the returned object comes from the V30-to-V23 converter.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(v4.DataConvertV51.UnityToUnity.v51toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)

        End Function

        Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV51.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v2V23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' The address range collection takes the same two-stage chain, with no destination
            ' argument.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(v4.DataConvertV51.UnityToUnity.v51toV30.Admin.CIPFiltering.ConvertList(sourceList))

        End Function

    End Class

End Namespace
