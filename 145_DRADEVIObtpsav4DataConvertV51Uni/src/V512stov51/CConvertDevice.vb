' Converts device identity and device data from the 5.1.2s model to the 5.1 model by building new
' 5.1 objects and handing each sub-collection to its own converter. DeviceTov51 copies only
' identification fields. DataDataTov51 assembles the address-book and authentication parts and
' skips any part the source leaves as Nothing.
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device
Imports V51 = DRADEVIO.bt.psa.v4.DataObjectV51
Imports V512s = DRADEVIO.bt.psa.v4.DataObjectV512s

Namespace V512stov51
	Public Class CConvertDevice
		''' <summary>
		''' Function convert device data of version 5.1.2s to version 5.1
		''' </summary>

		Public Shared Function DeviceTov51(ByVal _Device As V512s.CDevice) As v51.CDevice
			' Only the six identity fields below are set; every other member of the new device
			' keeps its constructor default.
			Dim objDevice As v51.CDevice
			objDevice = New v51.CDevice
			objDevice.FWVersion = _Device.FWVersion
			objDevice.HostAddress = _Device.HostAddress
			objDevice.MacAddress = _Device.MacAddress
			objDevice.ModelName = _Device.ModelName
			objDevice.SysName = _Device.SysName
			objDevice.SysObjectId = _Device.SysObjectId
			Return objDevice
		End Function

		''' <summary>
		''' Function convert DataData
		''' </summary>
		Public Shared Function DataDataTov51(ByVal _DeviceData As V512s.Device.CDeviceData) As V51.Device.CDeviceData
			Dim objDeviceData As New V51.Device.CDeviceData
			' Address is always created, even when the source has none, so the result never
			' carries a null Address. Source collections that are absent leave the new object's
			' defaults untouched.
			objDeviceData.Address = New V51.Device.CAddress

			If Not _DeviceData.Address Is Nothing Then
				If Not _DeviceData.Address.AbbrCollection Is Nothing Then
					objDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
				End If

				If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
					objDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
				End If

				If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
					objDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
				End If
			End If
			If Not _DeviceData.Authentication Is Nothing Then
                objDeviceData.Authentication = New V51.Device.CAuthentication
                ' Passing Nothing as the ByRef destination makes ConvertItem create a new setting.
                ' The source AuthSetting must be non-null, because ConvertItem reads it directly.
                objDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    objDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    objDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
			End If

			Return objDeviceData
		End Function
	End Class
End Namespace
