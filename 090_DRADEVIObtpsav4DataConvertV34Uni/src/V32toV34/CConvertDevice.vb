' Converts V32 device identity and device data objects into newly built V34 objects. DeviceToV34
' copies the identity fields directly. DataDataToV34 assembles the address and authentication
' sections and hands each collection and the auth setting to the per-type conversion helpers in
' the Address and UserAuth namespaces.
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device

Namespace V32toV34
	Public Class CConvertDevice
		''' <summary>
		''' Always returns a fresh V34 object; _Device must not be Nothing.
		''' </summary>
		Public Shared Function DeviceToV34(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV32.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV34.CDevice
			Dim objDeviceVer2_3 As DRADEVIO.bt.psa.v4.DataObjectV34.CDevice = New DRADEVIO.bt.psa.v4.DataObjectV34.CDevice()
			With objDeviceVer2_3
				.FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId

            End With

            Return objDeviceVer2_3

        End Function

        ''' <summary>
		''' Device Data V32->V34
		''' </summary>
		Public Shared Function DataDataToV34(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceData
			Dim objAbbrVer3_2 As DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceData = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceData()

            ' Address is always created, so the result never has a null Address; its
            ' AbbrCollection keeps its default when the source has no address or no collection.
            objAbbrVer3_2.Address = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.CAddress()
            If source.Address IsNot Nothing AndAlso source.Address.AbbrCollection IsNot Nothing Then
                objAbbrVer3_2.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            ' When the source has no Authentication, the result's Authentication is left unset.
            ' Otherwise AuthSetting is converted with Nothing as the destination, so the helper
            ' supplies the new object. Null user or track collections are skipped.
            If source.Authentication IsNot Nothing Then
                objAbbrVer3_2.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.CAuthentication()
                objAbbrVer3_2.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If source.Authentication.UserCollection IsNot Nothing Then
                    objAbbrVer3_2.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection)
                End If

                If source.Authentication.TrackCollection IsNot Nothing Then
                    objAbbrVer3_2.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If

            End If

            Return objAbbrVer3_2

        End Function


    End Class

End Namespace
