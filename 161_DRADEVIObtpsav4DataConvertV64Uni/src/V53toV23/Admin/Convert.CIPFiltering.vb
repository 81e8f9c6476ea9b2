' Converts IP filtering settings and filtering address ranges from the V53 model to V23 in two
' stages: V53 to V30 in this project, then V30 to V23 in the base library. The first stage gets
' Nothing as destination, and only its return value is used.
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports BaseConvV30toV23 = DRADEVIO.bt.psa.v3.DataConvertV30

Namespace V53toV23.Admin
    Public Class CIPFiltering

#Region "item"
        ''' <summary>
        ''' Convert CIPFiltering from Object V53 to Object V23
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            ' The caller's dest goes to the V30-to-V23 stage only, and the converted object comes
            ' back as the return value.
            Dim tmpV30 As DataObjectV30.Device.AdminSetting.Network.CIPFiltering = V53toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
            Return BaseConvV30toV23.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(tmpV30, dest)
        End Function
#End Region

#Region "Parameter"
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' No destination is taken. The returned range object comes straight from the
            ' V30-to-V23 converter.
            Dim tmpV30 As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = V53toV30.Admin.CIPFiltering.ConvertList(sourceList)
            Return BaseConvV30toV23.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(tmpV30)
        End Function

#End Region
    End Class
End Namespace
