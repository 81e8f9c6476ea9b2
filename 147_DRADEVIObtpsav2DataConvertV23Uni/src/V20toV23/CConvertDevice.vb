' Builds V23 device objects from V20 ones: DeviceToV23 copies the device identity fields into a
' new object, and DataDataToV23 assembles the address and authentication parts by delegating
' collections and settings to the V20toV23 Address and UserAuth converters.
Option Strict On
Option Explicit On
Option Infer Off

Namespace V20toV23
Public Class CConvertDevice

	Public Shared Function DeviceToV23(ByVal _Device As DRADEVIO.bt.psa.v2.DataObject.CDevice) As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice
        ' The result is always a new object, and only these six identity properties are carried
        ' over.
        Dim objV23Device As New DRADEVIO.bt.psa.v2.DataObjectV23.CDevice
        objV23Device.FWVersion = _Device.FWVersion
        objV23Device.HostAddress = _Device.HostAddress
        objV23Device.MacAddress = _Device.MacAddress
        objV23Device.ModelName = _Device.ModelName
        objV23Device.SysName = _Device.SysName
        objV23Device.SysObjectId = _Device.SysObjectId
        Return objV23Device
	End Function

	Public Shared Function DataDataToV23(ByVal _DeviceData As DRADEVIO.bt.psa.v2.DataObject.Device.CDeviceData) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData
        Dim objV23Device As New DRADEVIO.bt.psa.v2.DataObjectV23.Device.CDeviceData
		'CAddress
		objV23Device.Address = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.CAddress
        ' Address is always created on the V23 side, but its abbreviation collection is converted
        ' only when both the V20 address and its collection exist; otherwise it keeps whatever the
        ' new CAddress holds.
        If (Not _DeviceData.Address Is Nothing AndAlso Not _DeviceData.Address.AbbrCollection Is Nothing) Then
            objV23Device.Address.AbbrCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
        End If
		'CAuthentication
        If (Not _DeviceData.Authentication Is Nothing) Then
            ' Authentication is created only when the V20 data has one; otherwise the V23 property
            ' stays as the new CDeviceData left it.
            objV23Device.Authentication = New DRADEVIO.bt.psa.v2.DataObjectV23.Device.CAuthentication
            ' Passing Nothing as the ByRef target makes CAuthSetting.ConvertItem build a fresh
            ' setting; the user and track collections below are converted only when present.
            objV23Device.Authentication.AuthSetting = UnityToUnity.V20toV23.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
            If (Not _DeviceData.Authentication.UserCollection Is Nothing) Then
                objV23Device.Authentication.UserCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection)
            End If
            If (Not _DeviceData.Authentication.TrackCollection Is Nothing) Then
                objV23Device.Authentication.TrackCollection = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If
        End If
        Return objV23Device
    End Function

End Class

End Namespace
