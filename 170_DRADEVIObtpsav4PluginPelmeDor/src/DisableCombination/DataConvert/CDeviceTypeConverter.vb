' Maps device kinds between the ComConstant4 and ComConst10 enumerations. An instance turns its
' DeviceTypeKind into a DEVICE_TYPE, and the shared function turns a DEVICE_TYPE into a full-color
' flag.
Namespace DisableCombination.DataConvert
    Friend Class CDeviceTypeConverter
        ''' <summary>
        ''' Set this before calling ConvDeviceType, which reads it.
        ''' </summary>
        Public DeviceTypeKind As ComConstant4.DeviceTypeKind

        ''' <summary>
        ''' Only OTHER_PRODUCT gives NO; MFP and every other value give YES.
        ''' </summary>
        Public Shared Function ConvDeviceTypeFullcolor(ByVal pDeviceType As ComConst10.DEVICE_TYPE) As Integer
            If pDeviceType = ComConst10.DEVICE_TYPE.OTHER_PRODUCT Then
                Return ComConst10.DeviceType_Fullcolor.NO
            Else
                Return ComConst10.DeviceType_Fullcolor.YES
            End If
        End Function

        ''' <summary>
        ''' Any kind other than MFP becomes OTHER_PRODUCT.
        ''' </summary>
        Public Function ConvDeviceType() As ComConst10.DEVICE_TYPE
            If DeviceTypeKind = ComConstant4.DeviceTypeKind.MFP Then
                Return ComConst10.DEVICE_TYPE.MFP
            Else
                Return ComConst10.DEVICE_TYPE.OTHER_PRODUCT
            End If
        End Function

    End Class
End Namespace
