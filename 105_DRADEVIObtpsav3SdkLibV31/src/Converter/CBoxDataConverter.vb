' Moves box data between the DataObjectV31 box types and the OpenApiSDKv3 structs, handing the
' field copying to CToSdkConverter and CFromSdkConverter.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Box
Imports DRADEVIO.OpenApiSDKv3.Outer.Struct
Namespace Converter
    Public Class CBoxDataConverter
        <CLSCompliant(False)> _
        Public Shared Sub UpdateBoxInfoToSdk(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Box.CBoxInfo, ByRef dest As cUserBoxInf)
            ' dest is ByRef and is replaced by the cast converter result, so the caller's variable
            ' ends up holding that returned object.
            dest = CType(CToSdkConverter.CopyToSdkData(source, dest), cUserBoxInf)
        End Sub

        <CLSCompliant(False)> _
        Public Shared Sub UpdateBoxConfigurationFromSdk(ByVal source As cBoxConfigurationInf, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Box.CBoxConfigurationInfo)
            dest = CType(CFromSdkConverter.CopyToDataObject(source, CType(dest, Object)), DRADEVIO.bt.psa.v3.DataObjectV31.Device.Box.CBoxConfigurationInfo)
        End Sub

    End Class
End Namespace
