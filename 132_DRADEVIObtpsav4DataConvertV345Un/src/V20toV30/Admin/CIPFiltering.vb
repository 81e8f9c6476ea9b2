' Converts V20 IP filtering settings to the V30 form in two hops. Each method first runs the
' V20-to-V23 converter, then passes that intermediate object to the V23-to-V30 converter and
' returns its result. ConvertItem handles a whole filtering object and ConvertList handles an
' address range.
Imports DataObject20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObject03 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting
Imports DataObject23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataConverterV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin

Namespace V20toV30.Admin

    Public Class CIPFiltering

#Region "[ConvertItem]"
        ''' <summary>
        ''' IPFiltering data Convert
        ''' </summary>
        ''' <param name="source">Convert OBject</param>
        ''' <param name="dest">CToObect</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObject20.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObject03.Network.CIPFiltering) As DataObject03.Network.CIPFiltering
            ' Nothing is passed as the V23 destination, so the caller's dest is given only to the
            ' second step below.
            Dim source23 As DataObject23.Device.AdminSetting.Network.CIPFiltering = DataConverterV23.CIPFiltering.ConvertItem(source, Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source23, dest)
        End Function

        ''' <summary>
        ''' IPFiltering data Convert
        ''' </summary>
        ''' <param name="source">Convert OBject</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObject20.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObject03.Network.Parameter.CFilteringAddressRange
            Dim source23 As DataObject23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = DataConverterV23.CIPFiltering.ConvertList(source)
            ' ConvertList has no destination argument, so the returned range comes entirely from
            ' the V23-to-V30 converter.
            Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source23)
        End Function
#End Region

    End Class

End Namespace
