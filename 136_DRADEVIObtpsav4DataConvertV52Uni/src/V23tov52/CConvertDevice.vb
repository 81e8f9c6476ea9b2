' Converts a device's basic information and its device data from V23 to V52. Basic information is
' copied field by field straight into a new V52 object. Device data goes through the V30 model
' first and then, together with the application options, into V52.
Namespace V23tov52
    Public Class CConvertDevice

        ''' <summary>
        ''' デバイス基本情報クラス変換 V23 to V52
        ''' </summary>
        ''' <param name="_Device">デバイス基本情報V23</param>
        ''' <returns>デバイス基本情報V52</returns>
        ''' <remarks></remarks>
        Public Shared Function Devicetov52(ByVal _Device As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV52.CDevice

            ' A new V52 object is made on each call and only the six fields below are copied, so
            ' any other V52 field keeps the default the new object starts with. A Nothing _Device
            ' makes the first field read throw.
            Dim mDevice As New DRADEVIO.bt.psa.v4.DataObjectV52.CDevice

            mDevice.FWVersion = _Device.FWVersion
            mDevice.HostAddress = _Device.HostAddress
            mDevice.MacAddress = _Device.MacAddress
            mDevice.ModelName = _Device.ModelName
            mDevice.SysName = _Device.SysName
            mDevice.SysObjectId = _Device.SysObjectId

            Return mDevice
        End Function

        ''' <summary>
        ''' デバイスDATAクラス
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="oAppOption"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatov52(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData, _
                                             ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                             As DRADEVIO.bt.psa.v4.DataObjectV52.Device.CDeviceData

            Dim tmpDeviceData As New DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData

            ' The application options are not given to the V23-to-V30 step; they reach only the
            ' V30-to-V52 step below.
            tmpDeviceData = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)

            Return DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30tov52.CConvertDevice.DataDatatov52(tmpDeviceData, oAppOption)

        End Function

    End Class
End Namespace
