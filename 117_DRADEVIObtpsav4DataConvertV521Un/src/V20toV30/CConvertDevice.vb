' Exposes V20-to-V30 device conversion in this namespace by forwarding each call unchanged to the
' same-named class in the DataConv30 library, adding no logic of its own.
Option Explicit On 

Imports DataObj20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObj30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConv30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V20toV30

Namespace V20toV30
Public Class CConvertDevice
#Region "Method"
    ''' <summary>
    ''' V20^ÉÇ∞±›§]¢»§¨
    ''' </summary>
    ''' <param name="_Device"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DeviceToV30(ByVal _Device As DataObj20.CDevice) As DataObj30.CDevice
        ' The alias qualifier matters: an unqualified CConvertDevice here would bind to this class
        ' and call itself forever.
        Return DataConv30.CConvertDevice.DeviceToV30(_Device)
    End Function

    ''' <summary>
    ''' V20^ÉÇ∞±›§]¢»§¨
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DataDataToV30(ByVal source As DataObj20.Device.CDeviceData) As DataObj30.Device.CDeviceData
        Return DataConv30.CConvertDevice.DataDataToV30(source)
    End Function
#End Region

End Class
End Namespace
