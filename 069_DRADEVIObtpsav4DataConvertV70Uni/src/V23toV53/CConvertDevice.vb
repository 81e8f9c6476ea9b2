' Builds v5.3 device objects from v2.3 ones. DevicetoV53 copies fields directly with no
' intermediate step. DataDatatoV53 first converts to v3.0 through the bt.psa.v3 V23toV30
' CConvertDevice, then hands the result to the V30toV53 CConvertDevice with the app option and the
' monochrome flag.
Option Strict Off
Option Explicit On
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device

Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device

Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device

Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30
Imports DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V30toV53
Namespace V23toV53

    Public Class CConvertDevice

        ''' <summary>
        ''' CDeviceConvert
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV53(ByVal _Device As bt.psa.v2.DataObjectV23.CDevice) As bt.psa.v4.DataObjectV53.CDevice

            ' Only these six properties are copied onto a new v5.3 CDevice; every other property
            ' keeps its default. _Device must not be Nothing, because reading its members would
            ' throw NullReferenceException.
            Return New bt.psa.v4.DataObjectV53.CDevice() With {.FWVersion = _Device.FWVersion, .HostAddress = _Device.HostAddress, _
                                                 .MacAddress = _Device.MacAddress, .ModelName = _Device.ModelName, _
                                                 .SysName = _Device.SysName, .SysObjectId = _Device.SysObjectId}

        End Function

        ''' <summary>
        ''' CDeviceData
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV53(ByVal source As bt.psa.v2.DataObjectV23.Device.CDeviceData, _
                                             ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                             ByVal IsMonochrome As Boolean) As bt.psa.v4.DataObjectV53.Device.CDeviceData

            Dim objOk As New bt.psa.v3.DataObjectV30.Device.CDeviceData()
            ' oAppOption and IsMonochrome are not used in the v3.0 step; they go only to the
            ' V30toV53 DataDatatoV53 call, along with that step's v3.0 result.
            DataDatatoV53 = V30toV53.CConvertDevice.DataDatatoV53(bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source), oAppOption, IsMonochrome)

        End Function

    End Class
End Namespace
