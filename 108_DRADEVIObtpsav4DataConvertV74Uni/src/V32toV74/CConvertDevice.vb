' Maps a V32 device and its data onto V74 objects. DevicetoV74 copies six identity fields into a
' new device. DataDatatoV74 builds new device data and hands the address book and authentication
' sections to their converters.
Option Strict On
Option Explicit On

Namespace V32toV74
Public Class CConvertDevice
	Public Shared Function DevicetoV74(ByVal _Device As V3.DataObjectV32.CDevice) As V4.DataObjectV74.CDevice

		Dim retDevice As New V4.DataObjectV74.CDevice
		With retDevice
			.FWVersion = _Device.FWVersion
			.HostAddress = _Device.HostAddress
			.MacAddress = _Device.MacAddress
			.ModelName = _Device.ModelName
			.SysName = _Device.SysName
			.SysObjectId = _Device.SysObjectId
		End With
        Return retDevice
	End Function

    Public Shared Function DataDatatoV74(ByVal source As V3.DataObjectV32.Device.CDeviceData, ByVal oAppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption) As V4.DataObjectV74.Device.CDeviceData

        ' MFPのFWによりバージョンが違う場合は、それなりに吸収すること！！
        Dim dest As New V4.DataObjectV74.Device.CDeviceData
        ' Address
        With dest
            ' Address is always created, so the result has one even when the source has none.
            ' AbbrCollection is set only when the source supplies one.
            .Address = New V4.DataObjectV74.Device.CAddress
            If Not source.Address Is Nothing AndAlso Not source.Address.AbbrCollection Is Nothing Then
                .Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If
        End With
		'Authentication
        With dest
            ' Authentication stays unset when the source has none. Inside it, AuthSetting is
            ' always converted, the user and track collections are converted only when present,
            ' and oAppOption is passed only to the user conversion.
            If Not source.Authentication Is Nothing Then
                .Authentication = New V4.DataObjectV74.Device.CAuthentication

                .Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If Not source.Authentication.UserCollection Is Nothing Then
                    .Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If Not source.Authentication.TrackCollection Is Nothing Then
                    .Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If
        End With
		Return dest

	End Function

End Class
End Namespace
