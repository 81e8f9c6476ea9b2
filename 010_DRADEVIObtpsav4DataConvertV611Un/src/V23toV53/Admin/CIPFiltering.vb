' Converts IP filtering data from 2.3 to 5.3 by chaining the v3 V23toV30 converter and the v4
' V30toV53 converter. The 3.0 intermediate between them is held only in a local.
Namespace V23toV53.Admin
    Public Class CIPFiltering


        ''' <summary>
        ''' IPFilteringInfo
        ''' </summary>
        ''' <param name="source">取得元</param>
        ''' <param name="dest">取得先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, _
                                            ByRef dest As v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering) As v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering

            ' Stage one gets Nothing as dest, so the 3.0 object is the one it returns; the
            ' caller's dest is used only in stage two.
            Dim temp = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)

            Return v4.DataConvertV611.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertItem(temp, dest)

        End Function


        ''' <summary>
        ''' IPFilteringAddressRangeCollection
        ''' </summary>
        ''' <param name="source">取得元</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' The range list goes through the same two stages, and neither stage takes a
            ' destination.
            Dim temp = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)

            Return v4.DataConvertV611.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertList(temp)

        End Function

    End Class
End Namespace
