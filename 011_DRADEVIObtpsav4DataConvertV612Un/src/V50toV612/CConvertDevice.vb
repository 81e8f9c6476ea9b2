' Builds V612 device objects from V50 ones. DevicetoV612 copies the device identity fields, and
' DataDatatoV612 converts the address book and authentication data by handing each collection to
' the converter class for that kind of data. Both return newly created V612 objects.
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.DataObjectV612
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V50toV612.Common.CCommon
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V50toV612

    Public Class CConvertDevice

        ''' <summary>
        ''' function execute to convert device to version 612.
        ''' </summary>
        Public Shared Function DevicetoV612(ByVal _Device As DataObjectV50.CDevice) As DataObjectV612.CDevice
            ' Uses the function-name return variable; only these six identity fields are copied,
            ' and other members keep the defaults of the new CDevice.
            DevicetoV612 = New DataObjectV612.CDevice
            With DevicetoV612
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
        End Function

        ''' <summary>
        ''' function execute to convert device data to version 612.
        ''' </summary>
        Public Shared Function DataDatatoV612(ByVal _DeviceData As DataObjectV50.Device.CDeviceData, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV612.Device.CDeviceData
            DataDatatoV612 = New DataObjectV612.Device.CDeviceData
            'convert CAddress to version 612
            DataDatatoV612.Address = New DataObjectV612.Device.CAddress
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    DataDatatoV612.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    DataDatatoV612.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    DataDatatoV612.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            'convert CAuthentication to version 612
            If Not _DeviceData.Authentication Is Nothing Then
                ' Authentication is created only when the source has one. AuthSetting is then
                ' always converted into a fresh object because dest is passed as Nothing, and
                ' since it is not null-checked it must be present whenever Authentication is.
                DataDatatoV612.Authentication = New DataObjectV612.Device.CAuthentication
                DataDatatoV612.Authentication.AuthSetting = UnityToUnity.V50toV612.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    ' User conversion receives the application options and the monochrome flag,
                    ' while track conversion at the next step receives only the monochrome flag.
                    DataDatatoV612.Authentication.UserCollection = UnityToUnity.V50toV612.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption, IsMonochrome)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    DataDatatoV612.Authentication.TrackCollection = UnityToUnity.V50toV612.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If
        End Function
    End Class

End Namespace
