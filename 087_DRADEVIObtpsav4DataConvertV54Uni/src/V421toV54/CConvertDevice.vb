' Moves one device from the V421 object model to the V54 one. DevicetoV54 copies the device's
' identity fields, and DataDatatoV54 builds the device data by handing each address and
' authentication part to its matching converter class. The option and colour-mode arguments are
' passed only to the converters that use them.
Imports _DataObjectV421 = DRADEVIO.bt.psa.v4.DataObjectV421
Imports _DataObjectV54 = DRADEVIO.bt.psa.v4.DataObjectV54
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace V421toV54



    Public Class CConvertDevice

        '=================================================
        '全体のコンバート
        '=================================================
        Public Shared Function DevicetoV54(ByVal _Device As _DataObjectV421.CDevice) As _DataObjectV54.CDevice

            ' A fresh V54 device is always returned; only these six fields are copied, so anything
            ' else on it keeps the constructor's defaults.
            Dim oDevice As New _DataObjectV54.CDevice
            oDevice.FWVersion = _Device.FWVersion
            oDevice.HostAddress = _Device.HostAddress
            oDevice.MacAddress = _Device.MacAddress
            oDevice.ModelName = _Device.ModelName
            oDevice.SysName = _Device.SysName
            oDevice.SysObjectId = _Device.SysObjectId
            Return oDevice

        End Function
        Public Shared Function DataDatatoV54(ByVal _DeviceData As _DataObjectV421.Device.CDeviceData, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As _DataObjectV54.Device.CDeviceData

            Dim oDeviceData As New _DataObjectV54.Device.CDeviceData
            ' Address is created even when the source has none, so the result's Address is never
            ' Nothing; each sub-collection is converted only when its source collection exists,
            ' otherwise it keeps whatever the new CAddress holds.
            oDeviceData.Address = New _DataObjectV54.Device.CAddress
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    oDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    oDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    oDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            ' Unlike Address, Authentication is created only when the source has one; AuthSetting
            ' is then converted with no null check, and Nothing is passed so the converter creates
            ' a new object.
            If Not _DeviceData.Authentication Is Nothing Then

                oDeviceData.Authentication = New _DataObjectV54.Device.CAuthentication
                With oDeviceData.Authentication
                    .AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                    If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                        .UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                    End If
                    If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                        .TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                    End If
                End With

            End If

            Return oDeviceData

        End Function

    End Class

End Namespace
