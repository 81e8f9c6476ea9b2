' Adapts V23 IP filtering settings to V40. Each object runs through the V23toV30 converter, and
' the result is fed to the V30toV40 converter in DataConvertV421. The class holds no state, and
' its two Shared methods cover the filtering object and its address range.
Imports DRADEVIO.bt.psa.v2

Namespace V23toV40.Admin
    ''' <summary>
    ''' IP̃tBL
    ''' </summary>
    ''' <remarks></remarks>
	Public Class CIPFiltering
#Region "Public Method"

#Region "IP̃tBL"

        ''' <summary>
        ''' 񎟃IuWFNg̃A_v^[
        ''' </summary>
        ''' <param name="Source">񎟃IuWFNg</param>
        ''' <param name="Dest">Ńp[^</param>
        ''' <returns>IuWFNgAnull̏ꍇ͎Aƃ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal Source As DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef Dest As DataObjectV40.Device.AdminSetting.Network.CIPFiltering) As DataObjectV40.Device.AdminSetting.Network.CIPFiltering
            ' The first stage gets Nothing as its destination, so only Dest, taken ByRef, is
            ' handed to the V30toV40 stage that produces the returned object.
            Return DataConvertV421.UnityToUnity.V30toV40.Admin.CIPFiltering.ConvertItem(DataConvertV421.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(Source, Nothing), Dest)
        End Function

        ''' <summary>
        ''' IPAhXtBp[^s͈͂̃A_v^[
        ''' </summary>
        ''' <param name="Source">񎟃IuWFNg</param>
        ''' <returns>IuWFNgAnull̏ꍇ͎Aƃ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal Source As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' CFilteringAddressRange takes no destination object. Each stage returns its own
            ' converted range, and the V30 one is passed straight on.
            Return DataConvertV421.UnityToUnity.V30toV40.Admin.CIPFiltering.ConvertList(DataConvertV421.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(Source))
        End Function

#End Region

#End Region

	End Class
End Namespace
