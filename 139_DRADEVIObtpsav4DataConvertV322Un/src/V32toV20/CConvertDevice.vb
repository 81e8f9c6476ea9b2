' Offers the V3.2-to-V2.0 conversion of a whole device and of its device data in this namespace.
' Both calls are forwarded unchanged to the v3 DataConvertV32 library's CConvertDevice. The
' imports of this project's Address, Admin and UserAuth wrappers are not used by the code shown.
Imports DRADEVIO.bt.psa.v3.DataObjectV32
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.DataObject.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V32toV20.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V32toV20.Admin
Imports DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V32toV20.UserAuth
Namespace V32toV20

    Public Class CConvertDevice
#Region "コンバート（機器情報）"
        ''' <summary>
        ''' コンバート（機器情報）Version 3.2→2.0
        ''' </summary>
        ''' <param name="_Device">コンバート対象Device情報</param>
        ''' <returns>コンバート後Device情報</returns>
        ''' <remarks>Version情報は変換前の値をそのままコピーする。</remarks>
        Public Shared Function DeviceToV20(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV32.CDevice) As DRADEVIO.bt.psa.v2.DataObject.CDevice
            ' The argument and the result pass through untouched, so a maintainer who needs
            ' different device conversion has to change the library method.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV20.CConvertDevice.DeviceToV20(_Device)
        End Function
#End Region

#Region "データコンバート（機器情報）"
        ''' <summary>
        ''' データコンバート（機器情報）Version 3.2→2.0
        ''' </summary>
        ''' <param name="source">コンバート対象データ情報</param>
        ''' <returns>コンバート後データ情報</returns>
        ''' <remarks>Version情報は変換前の値をそのままコピーする。</remarks>
        Public Shared Function DataDataToV20(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData) As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData
            ' The device data is handed over as is, and the library's result is returned directly.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV20.CConvertDevice.DataDataToV20(source)
        End Function
#End Region
    End Class
End Namespace
