' Converts device-level data into V72 form by building new V72 objects and delegating each
' sub-area to its own converter. DevicetoV72 copies identification values. DataDatatoV72 walks the
' address book and authentication sections and calls the Address and UserAuth converters only for
' parts present in the source. It also passes the application options and the monochrome flag down
' to the user and track converters.
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV72
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V71toV72

    Public Class CConvertDevice

        ''' <summary>
        ''' デバイス情報変換関数
        ''' </summary>
        ''' <param name="_Device">変換元オブジェクト</param>
        ''' <returns>変換後の内容</returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV72(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV72.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV72.CDevice

            ' A fresh object is returned with only these six identification properties set from
            ' the argument; the argument itself is not modified.
            Return New DRADEVIO.bt.psa.v4.DataObjectV72.CDevice() _
            With {.FWVersion = _Device.FWVersion, .HostAddress = _Device.HostAddress, .MacAddress = _Device.MacAddress, .ModelName = _Device.ModelName, .SysName = _Device.SysName, .SysObjectId = _Device.SysObjectId}


        End Function

        ''' <summary>
        ''' デバイスデータ情報変換関数
        ''' </summary>
        ''' <param name="_DeviceData">変換元オブジェクト</param>
        ''' <returns>変換後の内容</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV72(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV71.Device.CDeviceData, ByVal _AppOption As CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.CDeviceData
            Dim _DeviceDataV72 As New DRADEVIO.bt.psa.v4.DataObjectV72.Device.CDeviceData
            ' The V72 Address container is created even when the source has no Address, so the
            ' result always has a non-Nothing Address. Each collection inside is converted only if
            ' its source collection exists; otherwise it keeps whatever the new CAddress gives it.
            _DeviceDataV72.Address = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.CAddress()
            'Address
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    _DeviceDataV72.Address.AbbrCollection = V71toV72.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _DeviceDataV72.Address.GroupAbbrCollection = V71toV72.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    _DeviceDataV72.Address.ProgramKeyCollection = V71toV72.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            '認証
            If _DeviceData.Authentication IsNot Nothing Then
                _DeviceDataV72.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.CAuthentication()
                ' The BulkFunctionConvertUserSelect option becomes IsNeedTrack. In
                ' CAuthSetting.ConvertItem it decides whether a UserSelect track type turns into
                ' OnWithUserAuthentication (True) or None (False).
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Passing Nothing as dest makes ConvertItem create the V72 AuthSetting. Unlike the
                ' two collections below, the source AuthSetting is read without a Nothing check,
                ' so it must be present whenever Authentication is.
                _DeviceDataV72.Authentication.AuthSetting = DataConvertV72.UnityToUnity.V71toV72.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    _DeviceDataV72.Authentication.UserCollection = DataConvertV72.UnityToUnity.V71toV72.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    _DeviceDataV72.Authentication.TrackCollection = DataConvertV72.UnityToUnity.V71toV72.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If

            End If

            Return _DeviceDataV72

        End Function

    End Class

End Namespace
