' Converts V2.3 IP filtering settings and filtering address ranges into their V3.2.2 types in two
' steps through the V4.0 model. The V23toV40 converter builds an intermediate V4.0 object, and the
' V40toV322 converter maps that object into the V3.2.2 result. No state is kept between calls, but
' within each method the first step must run before the second because its output is the second
' step's input.
Imports DRADEVIO.bt.psa
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v4.DataObjectV345
Namespace V23toV322.Admin


    ''' <summary>
    ''' ConverterV2.3
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' [Static Method] Converter "Convert ItemProperty Member Object"
        ''' AdminSetting->Network->CIPFilteringの整合
        ''' </summary>
        ''' <param name="source">ソース</param>
        ''' <param name="dest">デスト</param>
        ''' <returns>デスト</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DataObjectV322.Device.AdminSetting.Network.CIPFiltering) As DataObjectV322.Device.AdminSetting.Network.CIPFiltering


            Dim iu As DataObjectV322.Device.AdminSetting.Network.CIPFiltering
            Dim iuv322 As DataObjectV40.Device.AdminSetting.Network.CIPFiltering
            ' The first stage gets Nothing as its destination, so no caller object takes part in
            ' it and only its returned V4.0 object carries the data forward.
            iuv322 = DataConvertV345.UnityToUnity.V23toV40.Admin.CIPFiltering.ConvertItem(source, Nothing)
            ' The caller's dest is handed only to this second stage, and whatever that stage
            ' returns is passed back.
            iu = DataConvertV345.UnityToUnity.V40toV322.Admin.CIPFiltering.ConvertItem(iuv322, dest)
            Return iu

        End Function

        ''' <summary>
        ''' [Static Method] Converter "Convert ItemProperty Member Object"
        ''' AdminSetting->Network->Parameter->CFilteringAddressRangeの整合
        ''' </summary>
        ''' <param name="source">ソース</param>
        ''' <returns>デスト</returns>
        Public Shared Function ConvertList(ByVal source As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                                  As DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim iu As DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim iuv322 As DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Range conversion takes no destination in either stage; each call receives only the
            ' object to convert, and its return value feeds the next.
            iuv322 = DataConvertV345.UnityToUnity.V23toV40.Admin.CIPFiltering.ConvertList(source)
            iu = DataConvertV345.UnityToUnity.V40toV322.Admin.CIPFiltering.ConvertList(iuv322)
            Return iu

        End Function


    End Class
End Namespace
