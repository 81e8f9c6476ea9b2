Namespace V20toV50.Admin
    ''' <summary>
    ''' Lọc địa chỉ IP
    ''' </summary>
    ''' <remarks>Lọc địa chỉ IP</remarks>
    ''' <history> 
    ''' 	[Creat] 26/08/2008 Created
    ''' </history>

    Public Class CIPFiltering

#Region "U2U"

        ''' <summary>
        ''' Chuyển đổi từ một item sang item khác
        ''' </summary>
        ''' <param name="source">Item nguồn</param>
        ''' <param name="dest">Item đích</param>
        ''' <remarks>U2U</remarks>
        ''' <history> 
        ''' 	[Creat] 26/08/2008 Created
        ''' </history>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Network.CIPFiltering, _
                                            ByRef dest As v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering) As v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering
            ' IP filtering passes through V23 and V30 before V50. Nothing targets make both
            ' intermediates new objects that are dropped after the call.
            Dim tempSource As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing)
            Dim tempDes As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(tempSource, Nothing)
            Return v4.DataConvertv5211.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertItem(tempDes, dest)
        End Function

        ''' <summary>
        ''' Chuyển đổi một danh sách
        ''' </summary>
        ''' <param name="source">Danh sách nguồn</param>
        ''' <returns>Danh sách đích</returns>
        ''' <remarks>U2U</remarks>
        ''' <history> 
        ''' 	[Creat] 26/08/2008 Created
        ''' </history>
        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' The address range list is converted inside out: V20toV23 runs first, and its result
            ' is the input to V23toV30.
            Dim tempSource As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = V3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source))
            ' No destination collection is supplied. The V50 range returned comes from the
            ' V30toV50 step.
            Return v4.DataConvertv5211.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertList(tempSource)
        End Function
#End Region

    End Class
End Namespace
