' Converts V2.0 IP filtering settings and their filtering address range parameter to V3.22 by
' passing them through V2.3 and V4.0 converters in that order. ConvertItem forwards the caller's
' dest only to the final V4.0-to-V3.22 step. ConvertList takes no destination and returns whatever
' the final ConvertList produces. Both methods keep no state.
Namespace V20toV322.Admin
Public Class CIPFiltering


    ''' <summary>
    ''' V2.0データオブジェクトからV3.22へデータをコピーする
    ''' </summary>
    ''' <param name="source">V2.0データオブジェクト</param>
    ''' <param name="dest">V3.22データオブジェクト</param>
    Public Overloads Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Network.CIPFiltering, _
                                                 ByRef dest As v4.DataObjectV322.Device.AdminSetting.Network.CIPFiltering) _
                                                 As v4.DataObjectV322.Device.AdminSetting.Network.CIPFiltering


        ' The V2.3 and V4.0 intermediates are obtained by passing Nothing as destination and
        ' keeping each returned object for the next hop.
        Dim objDataObjectV30 As v4.DataObjectV322.Device.AdminSetting.Network.CIPFiltering
        Dim objDataObjectV40 As v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering
        Dim objDataObjectV23 As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering

        objDataObjectV23 = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing)

        objDataObjectV40 = v4.DataConvertV34.UnityToUnity.V23toV40.Admin.CIPFiltering.ConvertItem(objDataObjectV23, Nothing)

        objDataObjectV30 = v4.DataConvertV34.UnityToUnity.V40toV322.Admin.CIPFiltering.ConvertItem(objDataObjectV40, dest)

        Return objDataObjectV30

    End Function

    ''' <summary>
    ''' V2.0データオブジェクトからV3.22へデータをコピーする
    ''' </summary>
    ''' <param name="source">V2.0データオブジェクト</param>
    Public Overloads Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As _
     v4.DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        ' Each hop takes only the previous hop's result, so no caller-supplied object is filled
        ' anywhere in this chain.
        Dim objDataObjectV30 As v4.DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim objDataObjectV40 As v4.DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim objDataObjectV23 As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        objDataObjectV23 = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)

        objDataObjectV40 = v4.DataConvertV34.UnityToUnity.V23toV40.Admin.CIPFiltering.ConvertList(objDataObjectV23)

        objDataObjectV30 = v4.DataConvertV34.UnityToUnity.V40toV322.Admin.CIPFiltering.ConvertList(objDataObjectV40)

        Return objDataObjectV30

    End Function


End Class
End Namespace
