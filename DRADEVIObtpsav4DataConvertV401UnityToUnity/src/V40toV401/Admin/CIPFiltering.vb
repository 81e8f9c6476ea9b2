' Converts V4.0 IP-filtering settings to V4.01 by first converting them to V5.3 and then
' converting that V5.3 result down to V4.01.
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network
Imports Hub = DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity

Namespace V40toV401.Admin
    ''' <summary>V4.0 IP filtering to V4.01 through V5.3.</summary>
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As V40.CIPFiltering, ByRef dest As V401.CIPFiltering) As V401.CIPFiltering
            ' The intermediate V5.3 object is created for each call, and only the second step
            ' receives the caller's dest.
            Return Hub.V53toV401.Admin.CIPFiltering.ConvertItem(Hub.V40toV53.Admin.CIPFiltering.ConvertItem(source, New V53.CIPFiltering), dest)
        End Function

        Public Shared Function ConvertList(ByVal source As V40.Parameter.CFilteringAddressRange) As V401.Parameter.CFilteringAddressRange
            ' The filtered address range takes the same two steps, with the intermediate range
            ' produced by the first step.
            Return Hub.V53toV401.Admin.CIPFiltering.ConvertList(Hub.V40toV53.Admin.CIPFiltering.ConvertList(source))
        End Function

    End Class
End Namespace
