' Converts IP filtering settings and filtering address ranges from the V30 model to V20 in two
' stages. The V30toV23 converter first yields a V23 object, and the V23toV20 converter then
' produces the V20 result. Each call builds its own intermediate object, and nothing is kept
' between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.Admin

Namespace V30toV20.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' Convert item
        ''' </summary>
        ''' <param name="source">Source</param>
        ''' <param name="dest">Destination</param>
        ''' <returns>Destination</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering _
                                          , ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering _
                                          ) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering

            ' The V23 object lives only inside this call. Nothing is passed as its destination, so
            ' the first stage alone decides which object it returns.
            Dim objSource As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            objSource = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(source, Nothing)
            ' The caller's ByRef dest reaches only the second stage, and this method returns
            ' whatever that stage returns.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(objSource, dest)

        End Function

        ''' <summary>
        ''' Convert list
        ''' </summary>
        ''' <param name="sourceList">Source list</param>
        ''' <returns>Converted object</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                                          ) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Same two-stage path as ConvertItem, but with no destination at either stage, so both
            ' objects come from the converters' return values.
            Dim objList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            objList = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceList)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(objList)

        End Function

    End Class
End Namespace
