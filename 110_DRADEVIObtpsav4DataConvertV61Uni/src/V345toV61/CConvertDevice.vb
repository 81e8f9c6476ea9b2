' Converts a V345 device and its data into V61 objects. DevicetoV61 copies the six identifying
' fields of the device. DataDatatoV61 builds new V61 device data and hands the address book and
' authentication parts to the per-type converters. It passes the application options and the
' monochrome flag only to the user and track converters. Each collection is converted only when
' the source holds it, so an absent source collection stays unassigned in the result.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV61
Imports V345 = DRADEVIO.bt.psa.v4.DataObjectV345
Imports V61 = DRADEVIO.bt.psa.v4.DataObjectV61

Namespace V345toV61
    ''' <summary>
    ''' CDevice,CDeviceDataコンバートクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' CDeviceデータコンバート
        ''' </summary>
        ''' <param name="_Device">CDevice(V345形式)</param>
        ''' <returns>V61形式のCDeviceデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV61(ByVal _Device As V345.CDevice) As V61.CDevice

            'CDevice作成
            Dim retDevice As New CDevice
            ' CDevice here is the V61 type, reached through the unqualified DataObjectV61 import,
            ' and all six fields are copied unchanged.
            retDevice.FWVersion = _Device.FWVersion
            retDevice.HostAddress = _Device.HostAddress
            retDevice.MacAddress = _Device.MacAddress
            retDevice.ModelName = _Device.ModelName
            retDevice.SysName = _Device.SysName
            retDevice.SysObjectId = _Device.SysObjectId

            Return retDevice
        End Function

        ''' <summary>
        ''' CDeviceDataデータコンバート
        ''' </summary>
        ''' <param name="_DeviceData">CDeviceData(V345形式)</param>
        ''' <returns>V61形式のCDeviceDataデータ</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV61( _
         ByVal _DeviceData As V345.Device.CDeviceData, _
         ByVal _AppOption As CAppOption, _
         ByVal IsMonochrome As Boolean) As V61.Device.CDeviceData

            'CDeviceData作成
            Dim DeviceData As New Device.CDeviceData

            '==================================================
            ' CAddress - コード変換
            '==================================================
            DeviceData.Address = New Device.CAddress
            ' The V61 address object is created even when the source has none, so the result
            ' always carries an Address, possibly with no collection set.
            If Not (_DeviceData.Address Is Nothing) Then

                'Abbr
                If Not (_DeviceData.Address.AbbrCollection Is Nothing) Then
                    DeviceData.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V345toV61.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                'GroupAbbr
                If Not (_DeviceData.Address.GroupAbbrCollection Is Nothing) Then
                    DeviceData.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V345toV61.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                'ProgramKey
                If Not (_DeviceData.Address.ProgramKeyCollection Is Nothing) Then
                    DeviceData.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V345toV61.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            'Authentication
            If Not (_DeviceData.Authentication Is Nothing) Then
                ' Authentication is created only when the source has it; otherwise it is not
                ' assigned here.
                DeviceData.Authentication = New Device.CAuthentication
                ' AuthSetting is passed on without a null check, and CAuthSetting.ConvertItem
                ' reads its members directly, so it must be set whenever Authentication is.
                ' Passing Nothing as the destination makes ConvertItem create a new V61
                ' AuthSetting.
                With DeviceData.Authentication
                    'AuthSetting
                    .AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V345toV61.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                    'UserCollection
                    If Not (_DeviceData.Authentication.UserCollection Is Nothing) Then
                        ' The application options are used only by the user converter, and the
                        ' monochrome flag only by the track converter.
                        .UserCollection = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V345toV61.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                    End If
                    'TrackCollection
                    If Not (_DeviceData.Authentication.TrackCollection Is Nothing) Then
                        .TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V345toV61.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                    End If
                End With
            End If

            Return DeviceData

        End Function

    End Class
End Namespace
