' Builds V521 device objects from V422 ones. DevicetoV521 copies the device identity fields into a
' new object. DataDatatoV521 assembles the device data by handing each address-book and
' authentication collection to the matching V422toV521 converter. It passes the application
' options only to the user conversion and the monochrome flag only to the track conversion.
Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V422toV521
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V422toV521
    ''' <summary>
    ''' TestLib用デバイス情報作成クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice
        Public Shared Function DevicetoV521(ByVal _Device As DataObjectV422.CDevice) As DataObjectV521.CDevice

            Dim _DstDevice As New DataObjectV521.CDevice

            ' Only these six identity fields are carried over; all other properties of the new
            ' device keep whatever the V521 constructor sets.
            _DstDevice.FWVersion = _Device.FWVersion
            _DstDevice.HostAddress = _Device.HostAddress
            _DstDevice.MacAddress = _Device.MacAddress
            _DstDevice.ModelName = _Device.ModelName
            _DstDevice.SysName = _Device.SysName
            _DstDevice.SysObjectId = _Device.SysObjectId

            Return _DstDevice

        End Function

        Public Shared Function DataDatatoV521(ByVal _DeviceData As DataObjectV422.Device.CDeviceData, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV521.Device.CDeviceData

            Dim _DstDeviceData As New DataObjectV521.Device.CDeviceData

            ' The Address container is created even when the source has none, so the result always
            ' has a non-null Address. Each of its collections keeps the CAddress default whenever
            ' the matching source collection is Nothing.
            _DstDeviceData.Address = New DataObjectV521.Device.CAddress

            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    _DstDeviceData.Address.AbbrCollection = DataConvertV521.UnityToUnity.V422toV521.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    _DstDeviceData.Address.GroupAbbrCollection = DataConvertV521.UnityToUnity.V422toV521.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    _DstDeviceData.Address.ProgramKeyCollection = DataConvertV521.UnityToUnity.V422toV521.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Unlike Address, Authentication is created only when the source has one; otherwise it
            ' stays as the new CDeviceData leaves it.
            If Not _DeviceData.Authentication Is Nothing Then

                ' AuthSetting is converted with a Nothing destination, so CAuthSetting.ConvertItem
                ' builds a new AuthSetting. The source AuthSetting is read without a null check,
                ' so it must exist whenever Authentication does.
                _DstDeviceData.Authentication = New DataObjectV521.Device.CAuthentication

                ' 認証設定
                _DstDeviceData.Authentication.AuthSetting = DataConvertV521.UnityToUnity.V422toV521.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    _DstDeviceData.Authentication.UserCollection = DataConvertV521.UnityToUnity.V422toV521.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    _DstDeviceData.Authentication.TrackCollection = DataConvertV521.UnityToUnity.V422toV521.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If
            Return _DstDeviceData

        End Function

    End Class

End Namespace
