' Converts device records from the V322 data object model into the V611 model. DevicetoV611 copies
' the device's identity fields one to one. DataDatatoV611 always creates a V611 Address object. It
' hands nested parts to the converters in the Address and UserAuth namespaces: the app option goes
' to the user collection converter and the monochrome flag to the track collection converter.
' Authentication is built only when the source has one.
Imports System

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.BasicProperty
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common

Namespace V322toV611

	Public Class CConvertDevice

        ' Device
		Public Shared Function DevicetoV611(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV322.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV611.CDevice

			' A new V611 object is created on every call, so the result never shares an instance
			' with the V322 input.
			Dim oDevice As New DRADEVIO.bt.psa.v4.DataObjectV611.CDevice

            oDevice.FWVersion = _Device.FWVersion
            oDevice.HostAddress = _Device.HostAddress
            oDevice.MacAddress = _Device.MacAddress
            oDevice.ModelName = _Device.ModelName
            oDevice.SysName = _Device.SysName
            oDevice.SysObjectId = _Device.SysObjectId

			Return oDevice

		End Function

        ' DeviceData
        Public Shared Function DataDatatoV611(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.CDeviceData, _
                                              ByVal oAppOption As CAppOption, _
                                              ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.CDeviceData

            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.CDeviceData

            ' Address
            dest.Address = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.CAddress()
            ' When the source Address or its AbbrCollection is Nothing, dest.Address stays an
            ' empty object. AndAlso short-circuits, so AbbrCollection is never read from a Nothing
            ' Address.
            If (Nothing IsNot source.Address) AndAlso (Nothing IsNot source.Address.AbbrCollection) Then
                dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            'Authentication
            If Not (source.Authentication Is Nothing) Then
                dest.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.CAuthentication()
                ' Passing Nothing as the ByRef dest makes CAuthSetting.ConvertItem create a new
                ' V611 setting and return it.
                dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                ' Each collection is left unset when its source collection is Nothing, so missing
                ' user or track lists do not become empty lists.
                If Not (source.Authentication.UserCollection Is Nothing) Then
                    dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If Not (source.Authentication.TrackCollection Is Nothing) Then
                    dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return dest

        End Function

	End Class

End Namespace
