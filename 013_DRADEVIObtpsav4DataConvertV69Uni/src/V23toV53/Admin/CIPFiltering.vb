' Converts V23 IP filtering settings and address ranges to V53 in two stages: v2 to v3 through the
' V23toV30 converter, then v3 to v4 through the V30toV53 converter. The second stage's result is
' returned.
Imports DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V23toV53.Admin

    ''' <summary>
    ''' Convert IPFiltering admin
    ''' </summary>
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering) As v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering
            Dim v23Source As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = source
            Dim v30Item As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            ' The first stage receives Nothing as its target, and its return value feeds the
            ' second stage; the caller's ByRef dest goes only to the v3-to-v4 converter.
            Dim v30Dest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
            v30Item = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(v23Source, v30Dest)
            Return v4.DataConvertV69.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertItem(v30Item, dest)
        End Function
        ''' <summary>
        ''' The address range goes through the same two stages, with no destination at either.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim v30Range As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)
            Return v4.DataConvertV69.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertList(v30Range)
        End Function
    End Class
End Namespace
