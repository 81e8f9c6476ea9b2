' Builds V55 device objects from V50 ones. DevicetoV55 copies the device's identity fields into a
' new object. DataDatatoV55 rebuilds the device data tree: address-book entries go to the Address
' converters, and authentication settings, users and tracks go to the UserAuth converters. The
' application options and monochrome flag are passed on to the user and track conversions. Source
' sections that are Nothing are skipped, so the matching V55 members keep whatever a new
' CDeviceData gives them.
#Region " Option Definitions "
Option Explicit On
Option Strict On
#End Region

#Region " Imports Definitions "

Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V50toV55
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

#End Region

Namespace V50toV55

    Public Class CConvertDevice
#Region " Public Method "

        ''' <summary>
        ''' Always returns a new V55 CDevice; only firmware version, host and MAC address, model
        ''' name, system name and object id are carried over.
        ''' </summary>
        Public Shared Function DevicetoV55(ByVal _Device As DataObjectV50.CDevice) As DataObjectV55.CDevice

            Dim oDevice As New DataObjectV55.CDevice()
            oDevice.FWVersion = _Device.FWVersion
            oDevice.HostAddress = _Device.HostAddress
            oDevice.MacAddress = _Device.MacAddress
            oDevice.ModelName = _Device.ModelName
            oDevice.SysName = _Device.SysName
            oDevice.SysObjectId = _Device.SysObjectId
            Return oDevice

        End Function

        ''' <summary>
        ''' oAppOption and IsMonochrome are not used here directly. Both are forwarded to the user
        ''' collection converter, and only IsMonochrome goes to the track converter.
        ''' </summary>
        Public Shared Function DataDatatoV55(ByVal _DeviceData As DataObjectV50.Device.CDeviceData, _
                                            ByVal oAppOption As CAppOption, _
                                            ByVal IsMonochrome As Boolean) As DataObjectV55.Device.CDeviceData
            Dim oDeviceData As New DataObjectV55.Device.CDeviceData

            'Addressの設定
            oDeviceData.Address = New DataObjectV55.Device.CAddress
            ' The V55 Address is created before this check, so the result always has an Address
            ' object, even when the V50 one is Nothing. Authentication is created only when the
            ' source has one.
            If _DeviceData.Address IsNot Nothing Then

                'AddressのAbbrCollection要素について
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    oDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                'AddressのGroupAbbrCollection要素について
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    oDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                'AddressのProgramKeyCollection要素について
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    oDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If

            'Authenticationの設定
            If _DeviceData.Authentication IsNot Nothing Then

                'Authenticationの新規インスタンスを生成する
                oDeviceData.Authentication = New DataObjectV55.Device.CAuthentication

                'AuthSetting要素について
                oDeviceData.Authentication.AuthSetting = V50toV55.UserAuth.CAuthSetting.ConvertItem( _
                                                                                _DeviceData.Authentication.AuthSetting, _
                                                                                Nothing)

                'UserCollection要素について
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' AuthSetting, above, is converted without a null check, and Nothing is passed
                    ' so CAuthSetting.ConvertItem creates the V55 object. The user and track
                    ' collections, by contrast, are converted only when present.
                    oDeviceData.Authentication.UserCollection = V50toV55.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption, IsMonochrome)
                End If

                'TrackCollection要素について
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    oDeviceData.Authentication.TrackCollection = V50toV55.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If

            End If

            ' Collections whose source was Nothing are left as the freshly created V55 objects set
            ' them.
            Return oDeviceData

        End Function

#End Region


    End Class

End Namespace
