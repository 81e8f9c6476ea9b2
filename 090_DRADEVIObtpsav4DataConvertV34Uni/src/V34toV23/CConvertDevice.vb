' Converts device objects from the V34 data model down to V23. DeviceToV23 does the mapping itself
' by copying six identification fields into a new V23 device. DataDataToV23 maps nothing directly:
' it runs the V34-to-V30 device converter and feeds that result to the V30-to-V23 converter, so
' its output depends on both stages.
Imports System

Namespace V34toV23
''' =======================================================================
''' <summary>
''' Class for convert from DeviceData - Entry
''' </summary>
''' =======================================================================
Public Class CConvertDevice

#Region "Tranfer"
    ''' =======================================================================
    ''' <summary>
    ''' Method Convert
    ''' </summary>
    ''' <param name="_Device"></param>
    ''' <returns>
    ''' DRADEVIO.bt.psa.v2.DataObjectV23.CDevice
    ''' </returns>
    ''' ===================================================================
    Public Shared Function DeviceToV23( _
       ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV34.CDevice) _
       As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice

        ' A new V23 device is built on every call, and the source is only read. A Nothing source
        ' fails on the first property read below.
        Dim _DestDevice As New DRADEVIO.bt.psa.v2.DataObjectV23.CDevice
        With _DestDevice
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With

        Return _DestDevice

    End Function


    ''' ======================================================================
    ''' <summary>
    ''' Convert CDeviceData (V34 -> V23)
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns>DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData</returns>
    ''' ======================================================================
    Public Shared Function DataDataToV23(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceData) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData

        ' The V30 object is only an intermediate. Anything the V34-to-V30 stage does not carry
        ' over cannot appear in the V23 result.
        Dim v30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V34toV30.CConvertDevice.DataDataToV30(source)
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.CConvertDevice.DataDataToV23(v30)

    End Function

#End Region

End Class
End Namespace
