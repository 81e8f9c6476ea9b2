' Builds v5.2 device objects from v3.1 ones. Devicetov52 copies the device's identifying fields
' into a new object. DataDatatov52 assembles new device data from the address and authentication
' parts, handing each collection to its own converter.
Imports CONV = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V31tov52

Namespace V31tov52
	''' <summary>
	''' CConvertDevice
	''' </summary>
	Public Class CConvertDevice
		''' <summary>
		''' CDevice
		''' </summary>
		Public Shared Function Devicetov52(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV31.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV52.CDevice
			' A new object is always returned, and only the six fields below are copied into it.
			Dim _DeviceV52 As DRADEVIO.bt.psa.v4.DataObjectV52.CDevice = New DRADEVIO.bt.psa.v4.DataObjectV52.CDevice
			With _DeviceV52
				.FWVersion = _Device.FWVersion
				.HostAddress = _Device.HostAddress
				.MacAddress = _Device.MacAddress
				.ModelName = _Device.ModelName
				.SysName = _Device.SysName
				.SysObjectId = _Device.SysObjectId
			End With
			Return _DeviceV52
		End Function

		''' <summary>
		''' CDeviceData
		''' </summary>
        Public Shared Function DataDatatov52(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.CDeviceData, _
                                             ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
            As DRADEVIO.bt.psa.v4.DataObjectV52.Device.CDeviceData
            Dim _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV52.Device.CDeviceData = _
                New DRADEVIO.bt.psa.v4.DataObjectV52.Device.CDeviceData


            ' Address is created even when the source has none, so the result always has one; its
            ' AbbrCollection is converted only when both the source Address and its collection
            ' exist.
            _DeviceData.Address = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.CAddress
            If Not source.Address Is Nothing AndAlso Not source.Address.AbbrCollection Is Nothing Then
                _DeviceData.Address.AbbrCollection = CONV.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            ' Authentication stays unset when the source has none. Otherwise AuthSetting is
            ' converted with Nothing as the target, and the user and track collections are
            ' converted only when present, the users together with the application options passed
            ' in.
            If Not source.Authentication Is Nothing Then
                _DeviceData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.CAuthentication
                _DeviceData.Authentication.AuthSetting = CONV.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If Not source.Authentication.UserCollection Is Nothing Then
                    _DeviceData.Authentication.UserCollection = CONV.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If Not source.Authentication.TrackCollection Is Nothing Then
                    _DeviceData.Authentication.TrackCollection = CONV.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return _DeviceData
        End Function
    End Class
End Namespace
