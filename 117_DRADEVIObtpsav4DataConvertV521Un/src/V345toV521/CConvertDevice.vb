' Converts a V345 device record and its stored data into V521 objects. DevicetoV521 copies the
' device's identity fields into a new object. DataDatatoV521 builds new device data and delegates
' each address and authentication part to the matching converter under the cv alias, skipping
' parts that are Nothing in the source. Both methods only read their input and return newly
' created objects.
Imports Ev345 = DRADEVIO.bt.psa.v4.DataObjectV345
Imports Ev521 = DRADEVIO.bt.psa.v4.DataObjectV521
Imports cv = DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V345toV521
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace V345toV521
    Public Class CConvertDevice
        ''' <summary>
        ''' Only these six identity fields are carried over. Every other property keeps whatever a
        ''' new Ev521.CDevice holds.
        ''' </summary>
        Public Shared Function DevicetoV521(ByVal _Device As Ev345.CDevice) As Ev521.CDevice
            Dim NewDevice As New Ev521.CDevice

            'Device情報の引き継ぎ
            With NewDevice
                .FWVersion = _Device.FWVersion      ' FW Version
                .HostAddress = _Device.HostAddress  ' HostName
                .MacAddress = _Device.MacAddress    ' Mac Address 
                .ModelName = _Device.ModelName      ' Model Name
                .SysName = _Device.SysName  ' Hostの設定のsysnameを読み込む
                .SysObjectId = _Device.SysObjectId  ' SysObject Id
            End With
            Return NewDevice
        End Function

        Public Shared Function DataDatatoV521(ByVal _DeviceData As DataObjectV345.Device.CDeviceData, ByVal _AppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV521.Device.CDeviceData
            Dim NewDeviceData As New Ev521.Device.CDeviceData

            ' Address is created even when the source has none, so the result never has a Nothing
            ' Address. Each address collection is converted only when present, and otherwise is
            ' left as the new CAddress holds it.
            NewDeviceData.Address = New Ev521.Device.CAddress
            If Not _DeviceData.Address Is Nothing Then
                ' Abbrの設定内容の引き継ぎ
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    NewDeviceData.Address.AbbrCollection = cv.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                ' GroupAbbrの設定内容の引き継ぎ
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    NewDeviceData.Address.GroupAbbrCollection = cv.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                ' ProgramKeyの設定内容の引き継ぎ
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    NewDeviceData.Address.ProgramKeyCollection = cv.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            ' Authenticationの設定内容の引き継ぎ
            If Not _DeviceData.Authentication Is Nothing Then

                ' Authentication is created only when the source has one; otherwise the result
                ' keeps what a new CDeviceData holds. AuthSetting is not null-checked here. It is
                ' passed with a Nothing dest, so CAuthSetting.ConvertItem builds a fresh object
                ' and reads the source at once.
                NewDeviceData.Authentication = New Ev521.Device.CAuthentication

                'AuthSetting
                NewDeviceData.Authentication.AuthSetting = DataConvertV521.UnityToUnity.V345toV521.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                'User
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' The application option is passed only to the user conversion, and
                    ' IsMonochrome only to the track conversion below.
                    NewDeviceData.Authentication.UserCollection = cv.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                'Track
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    NewDeviceData.Authentication.TrackCollection = cv.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return NewDeviceData
        End Function


    End Class

End Namespace
