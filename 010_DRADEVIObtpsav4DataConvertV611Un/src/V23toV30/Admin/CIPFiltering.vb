' Forwards the 2.3-to-3.0 IP filtering conversions unchanged to the same-named class in
' v3.DataConvertV30.UnityToUnity.V23toV30.Admin. Every result, null case and exception therefore
' comes from that converter, and this class adds no logic.
Namespace V23toV30.Admin
    Public Class CIPFiltering


        ''' <summary>
        ''' IPFilteringInfo
        ''' </summary>
        ''' <param name="source">取得元</param>
        ''' <param name="dest">取得先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, _
                                            ByRef dest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

            ' dest is passed on as received, and the v3 converter decides whether it is filled or
            ' replaced; its return value comes straight back.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, dest)

        End Function


        ''' <summary>
        ''' IPFilteringAddressRangeCollection
        ''' </summary>
        ''' <param name="source">取得元</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' No destination is taken, so the caller gets only the range object the v3 converter
            ' returns.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)

        End Function

    End Class
End Namespace
