Option Explicit On
Option Strict On
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Address
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption


Namespace v5211toV23
    ''' -----------------------------------------------------------------------------
    ''' Project	 : DataConvert.v5211
    ''' Class	 : CConvertDevice
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Convert from unity's data structure to V2 data structure
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Class CConvertDevice

        ''' <summary>
        ''' Convert the data of the unity's CDevice structure to CDevice V2 structure.
        ''' </summary>
        ''' <param name="_Device">The CDevice unity structure is going to be converted</param>
        ''' <returns>Return the CDevice V2 structure after converted.</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV23(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV5211.CDevice) As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice
            ' Only the six identity fields below are copied; every other V23 CDevice property
            ' keeps its constructor default. A Nothing _Device raises NullReferenceException on
            ' the first read.
            Dim _returnObject As New DRADEVIO.bt.psa.v2.DataObjectV23.CDevice
            _returnObject.FWVersion = _Device.FWVersion
            _returnObject.HostAddress = _Device.HostAddress
            _returnObject.MacAddress = _Device.MacAddress
            _returnObject.ModelName = _Device.ModelName
            _returnObject.SysName = _Device.SysName
            _returnObject.SysObjectId = _Device.SysObjectId

            Return _returnObject
        End Function

        ''' <summary>
        ''' conver unity's CDeviceData to CDeviceData V2 type
        ''' </summary>
        ''' <param name="source">unity's CDeviceData object</param>
        ''' <returns>CDeviceData V2 object</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV23(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CDeviceData, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData

            ' oAppOption is used only by the V5211-to-V30 step. The V30-to-V23 step takes the V30
            ' data alone.
            Dim _ConvertV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData
            _ConvertV30 = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV30.CConvertDevice.DataDataToV30(source, oAppOption)
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(_ConvertV30)
        End Function

    End Class
End Namespace
