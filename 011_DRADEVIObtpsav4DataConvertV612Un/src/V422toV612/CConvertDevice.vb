' Converts top-level device records from V422 to V612 objects. DevicetoV612 copies the six
' identifying fields of a device. DataDatatoV612 builds the address book and authentication parts
' by handing each non-empty source collection to its own V422-to-V612 converter. The app option
' and the monochrome flag are not read here; they are only forwarded to the user converter and the
' track converter respectively.
Namespace V422toV612
#Region "設定読み込み"
    '---------------------------------------------------------------------------
    ' Device
    '---------------------------------------------------------------------------
    Public Class CConvertDevice

        Public Shared Function DevicetoV612(_Device As DataObjectV422.CDevice) As DataObjectV612.CDevice

            ' A new V612 device is built each call, so the source object is never modified.
            Dim _DeviceV612 As New DataObjectV612.CDevice
            ' CDevice情報
            _DeviceV612.FWVersion = _Device.FWVersion
            _DeviceV612.HostAddress = _Device.HostAddress
            _DeviceV612.MacAddress = _Device.MacAddress
            _DeviceV612.ModelName = _Device.ModelName
            _DeviceV612.SysName = _Device.SysName
            _DeviceV612.SysObjectId = _Device.SysObjectId

            Return _DeviceV612

        End Function

        Public Shared Function DataDatatoV612(_DeviceData As DataObjectV422.Device.CDeviceData, oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, IsMonochrome As Boolean) As DataObjectV612.Device.CDeviceData

            Dim _DeviceDataV612 As New DataObjectV612.Device.CDeviceData

            ' Address is always created, even when the source has none, so the result never
            ' carries a Nothing address; collections missing from the source keep whatever the new
            ' CAddress holds by default.
            _DeviceDataV612.Address = New DataObjectV612.Device.CAddress

            If (IsNothing(_DeviceData.Address) = False) Then
                If (IsNothing(_DeviceData.Address.AbbrCollection) = False) Then
                    _DeviceDataV612.Address.AbbrCollection = DataConvertV612.UnityToUnity.V422toV612.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If (IsNothing(_DeviceData.Address.GroupAbbrCollection) = False) Then
                    _DeviceDataV612.Address.GroupAbbrCollection = DataConvertV612.UnityToUnity.V422toV612.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If (IsNothing(_DeviceData.Address.ProgramKeyCollection) = False) Then
                    _DeviceDataV612.Address.ProgramKeyCollection = DataConvertV612.UnityToUnity.V422toV612.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Unlike Address, Authentication is created only when the source has one, so a source
            ' without authentication leaves the result's Authentication as the new CDeviceData set
            ' it.
            If (IsNothing(_DeviceData.Authentication) = False) Then
                _DeviceDataV612.Authentication = New DataObjectV612.Device.CAuthentication

                ' Passing Nothing makes the converter create a fresh V612 auth setting rather than
                ' fill an existing one.
                _DeviceDataV612.Authentication.AuthSetting = DataConvertV612.UnityToUnity.V422toV612.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If (IsNothing(_DeviceData.Authentication.UserCollection) = False) Then
                    _DeviceDataV612.Authentication.UserCollection = DataConvertV612.UnityToUnity.V422toV612.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If

                If (IsNothing(_DeviceData.Authentication.TrackCollection) = False) Then
                    _DeviceDataV612.Authentication.TrackCollection = DataConvertV612.UnityToUnity.V422toV612.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return _DeviceDataV612

        End Function


    End Class
#End Region

End Namespace
