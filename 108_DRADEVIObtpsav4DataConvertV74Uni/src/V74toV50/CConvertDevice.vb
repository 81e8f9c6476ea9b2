' Builds top level V50 device objects from their V74 counterparts. DeviceToV50 copies the device
' identity fields. DataDataToV50 assembles V50 device data by handing each address and
' authentication part to its converter class, passing along the application options and the
' monochrome flag those converters need.
Namespace V74toV50

    Public Class CConvertDevice
        ''' <summary>
        ''' CDeviceオブジェクトに値を設定する
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV50(ByVal _Device As DataObjectV74.CDevice) _
                              As DataObjectV50.CDevice

            ' Only these six identity fields are carried over into a fresh V50 device.
            Return New DataObjectV50.CDevice With { _
                    .FWVersion = _Device.FWVersion, _
                    .HostAddress = _Device.HostAddress, _
                    .MacAddress = _Device.MacAddress, _
                    .ModelName = _Device.ModelName, _
                    .SysName = _Device.SysName, _
                    .SysObjectId = _Device.SysObjectId _
                }

        End Function

        ''' <summary>
        ''' CDeviceDataオブジェクトに値を設定する
        ''' </summary>
        ''' <param name="_DeviceData"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV50( _
                               ByVal _DeviceData As DataObjectV74.Device.CDeviceData, _
                               ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                               ByVal IsMonochrome As Boolean) As DataObjectV50.Device.CDeviceData


            Dim _cDv50 As New DataObjectV50.Device.CDeviceData

            ' The V50 address object is created even when the source has none, so the result
            ' always has an Address. Each collection inside it is converted only when the source
            ' collection exists, and is left unset otherwise.
            _cDv50.Address = New DataObjectV50.Device.CAddress

            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    _cDv50.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    _cDv50.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    _cDv50.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If

            ' Authentication is created only when the source has it; otherwise the V50
            ' Authentication is left as the new device data constructed it.
            If Not _DeviceData.Authentication Is Nothing Then

                _cDv50.Authentication = New DataObjectV50.Device.CAuthentication
                ' This option becomes IsNeedTrack in the auth setting converter, where it decides
                ' whether a UserSelect track type turns into OnWithUserAuthentication or None.
                Dim bIsSelectTrue As Boolean = _AppOption.BulkFunctionConvertUserSelect

                ' AuthSetting is converted without a Nothing check, so it must exist whenever
                ' Authentication does. Passing Nothing as the target makes the converter create a
                ' new V50 setting.
                _cDv50.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bIsSelectTrue)
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    _cDv50.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    _cDv50.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If

            End If

            Return _cDv50

        End Function

    End Class

End Namespace
