' Builds V401 device objects from V345 ones. DeviceToV401 copies the device's identity fields into
' a new object. DataDataToV401 assembles new address-book and authentication containers,
' delegating each sub-collection to the converter classes in the Address and UserAuth namespaces
' and skipping any part the source does not have.
Imports V34 = DRADEVIO.bt.psa.v4.DataObjectV345
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV401
Namespace V345toV401
    Public Class CConvertDevice
        Public Shared Function DeviceToV401(ByVal _Device As V34.CDevice) As V40.CDevice
            ' Always a new object; only the six identity fields below are carried over, each
            ' copied unchanged.
            Dim newDevice As New V40.CDevice

            newDevice.FWVersion = _Device.FWVersion
            newDevice.HostAddress = _Device.HostAddress
            newDevice.MacAddress = _Device.MacAddress
            newDevice.ModelName = _Device.ModelName
            newDevice.SysName = _Device.SysName
            newDevice.SysObjectId = _Device.SysObjectId


            Return newDevice

        End Function

        ''' <summary>
        ''' データサーバ情報
        ''' </summary>
        ''' <param name="_DeviceData"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV401(ByVal _DeviceData As V34.Device.CDeviceData) As V40.Device.CDeviceData
            Dim newDeviceData As New V40.Device.CDeviceData


            ' アドレス帳
            newDeviceData.Address = New V40.Device.CAddress
            With newDeviceData.Address
                If Not _DeviceData.Address Is Nothing Then
                    If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                        .AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    End If
                    If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                        .GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    End If
                    If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                        .ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                    End If
                End If
            End With
            ' 認証
            If Not _DeviceData.Authentication Is Nothing Then
                newDeviceData.Authentication = New V40.Device.CAuthentication
                ' Passing Nothing as dest makes ConvertItem create a fresh V401 setting rather
                ' than fill an existing one.
                newDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                ' Each collection is converted only when present; a missing one leaves whatever
                ' the new container holds after construction.
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    newDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    newDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            ' Only the address book and the authentication data are carried into the new object.
            Return newDeviceData
        End Function

    End Class
End Namespace
