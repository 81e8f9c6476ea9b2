' Converts a whole v2.3 device, and separately its device data, to the v3.0 object model by
' passing the source straight to v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice. Neither
' method adds checks or state, and the member, property and constructor regions are empty.
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device

Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common
Imports DRADEVIO.bt.psa.v3.Plugin.InterfaceDefine.AppOption

Namespace V23toV30

Public Class CConvertDevice
#Region "Ememberce²A"


#End Region


#Region " Properties ÖA"


#End Region

#Region "CTOR"


#End Region

#Region "Public Methods"

    ''' <summary>
    ''' ÖC±R[h
    ''' </summary>
    ''' <param name="_Device"></param>
    ''' <remarks></remarks>
    Public Shared Function DeviceToV30(ByVal _Device As v2.DataObjectV23.CDevice) As v3.DataObjectV30.CDevice

        Return v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DeviceToV30(_Device)

    End Function

    ''' <summary>
    ''' Deviceî
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DataDataToV30(ByVal source As v2.DataObjectV23.Device.CDeviceData) As v3.DataObjectV30.Device.CDeviceData

        ' The V23toV53 CConvertDevice calls this same delegate as the first stage of its own data
        ' conversion.
        Return v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(source)

    End Function

#End Region

End Class
End Namespace
