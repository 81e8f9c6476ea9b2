Namespace Converter
    ''' <summary>
    ''' Box data conversion processing class
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CBoxDataConverter

        ''' <summary>
        ''' Conversion from DATA OBJECT to SDK (box information)
        ''' </summary>
        ''' <param name="source">Conversion source</param>
        ''' <param name="dest">Destination object (reference parameter)</param>
        ''' <remarks></remarks>
        <CLSCompliant(False)> _
        Public Shared Sub UpdateBoxInfoToSdk(ByVal source As DataObjectV23.Device.Box.CBoxInfo, ByRef dest As OpenApiSDKv3.Outer.Struct.cUserBoxInf)
            ' A plain copy; no box field is adjusted.
            dest = CToSdkConverter.CopyToSdkData(source, dest)
        End Sub

        ''' <summary>
        ''' Conversion from SDK to DATA OBJECT (box configuration information). Dest is replaced by
        ''' the copy result and reaches the caller through ByRef.
        ''' </summary>
        <CLSCompliant(False)> _
        Public Shared Sub UpdateBoxConfigurationFromSdk(ByVal source As OpenApiSDKv3.Outer.Struct.cBoxConfigurationInf, ByRef dest As DataObjectV23.Device.Box.CBoxConfigurationInfo)
            dest = CFromSdkConverter.CopyToDataObject(source, dest)
        End Sub

    End Class

End Namespace
