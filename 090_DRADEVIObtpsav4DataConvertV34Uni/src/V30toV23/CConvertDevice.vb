Namespace V30toV23
    ''' <summary>
    ''' Device-level entry point of this package. Both methods forward to the v3 converter
    ''' unchanged.
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' デバイス情報(NoHolderを含む)をコンバートする
        ''' </summary>
        Public Overloads Shared Function DeviceToV23(ByVal _Device As v3.DataObjectV30.CDevice) As v2.DataObjectV23.CDevice
            Return v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DeviceToV23(_Device)
        End Function

        ''' <summary>
        ''' デバイス情報(Holderを含まない)をコンバートする
        ''' </summary>
        Public Overloads Shared Function DataDataToV23(ByVal source As v3.DataObjectV30.Device.CDeviceData) As v2.DataObjectV23.Device.CDeviceData
            ' Holder data is not included here; use DeviceToV23 when it is needed.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(source)
        End Function
    End Class
End Namespace
