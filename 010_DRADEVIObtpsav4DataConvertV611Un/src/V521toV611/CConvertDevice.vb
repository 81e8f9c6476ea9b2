' Converts a V521 device description and its device data into V611 objects. DevicetoV611 copies
' the identifying fields of the device. DataDatatoV611 builds the address book and user
' authentication sections and delegates each collection to its own V521-to-V611 converter. Source
' sections or collections that are Nothing are skipped, and the matching V611 members keep
' whatever the V611 constructors set.
Namespace V521toV611
    Public Class CConvertDevice

        ''' <summary>
        ''' Copies firmware version, host and MAC address, model name, system name and system object
        ''' id into a new object. Every other V611 device field keeps its constructor default.
        ''' </summary>
        Public Shared Function DevicetoV611(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV521.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV611.CDevice
            Dim retDevice As New DRADEVIO.bt.psa.v4.DataObjectV611.CDevice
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

        ''' <summary>
        ''' The AppOption and IsMonochrome arguments are not used here directly; they are passed on
        ''' to the user and track converters.
        ''' </summary>
        Public Shared Function DataDatatoV611(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV521.Device.CDeviceData, _
                                                 ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                                 ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.CDeviceData
            Dim retDeviceData As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.CDeviceData
            ' Address is always created, even when the source has none, so the result never has a
            ' Nothing Address. Each of its three collections is set only when the matching source
            ' collection exists.
            retDeviceData.Address = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.CAddress
            ' アドレス帳ー省略名
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    retDeviceData.Address.AbbrCollection = DataConvertV611.UnityToUnity.V521toV611.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                ' アドレス帳ーグループ
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    retDeviceData.Address.GroupAbbrCollection = DataConvertV611.UnityToUnity.V521toV611.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                ' アドレス帳ー短縮
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    retDeviceData.Address.ProgramKeyCollection = DataConvertV611.UnityToUnity.V521toV611.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            ' ユーザー認証
            If Not _DeviceData.Authentication Is Nothing Then
                ' Authentication is created only when the source has one. Otherwise
                ' retDeviceData.Authentication stays as the constructor left it.
                retDeviceData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.CAuthentication
                ' Nothing is passed as dest so a new AuthSetting is built. The source AuthSetting
                ' is not checked here and must be present.
                retDeviceData.Authentication.AuthSetting = UnityToUnity.V521toV611.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    retDeviceData.Authentication.UserCollection = UnityToUnity.V521toV611.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    ' Tracks get only the monochrome flag, while users also get the application
                    ' options.
                    retDeviceData.Authentication.TrackCollection = UnityToUnity.V521toV611.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If
            Return retDeviceData
        End Function
    End Class
End Namespace
