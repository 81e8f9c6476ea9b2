' Builds V67 device objects from V345 ones. DevicetoV67 copies six fields into a new CDevice.
' DataDatatoV67 builds new device data by passing each address and authentication part to its own
' converter class.
Namespace V345toV67
    Public Class CConvertDevice
        '---------------------------------------------------------------------------
        ' <メソッド名>
        '   DevicetoV67
        ' <機能>
        '   バージョン変換処理
        ' <備考>
        '
        '---------------------------------------------------------------------------
        Public Shared Function DevicetoV67(ByVal _Device As DataObjectV345.CDevice) As DataObjectV67.CDevice

            ' Only these six fields are set; every other V67 CDevice member keeps the value the
            ' new object starts with.
            Dim objDevice As New DataObjectV67.CDevice
            With objDevice

                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId

            End With
            Return objDevice

        End Function
        '---------------------------------------------------------------------------
        ' <メソッド名>
        '   DataDatatoV67
        ' <機能>
        '   バージョン変換処理
        ' <備考>
        '
        '---------------------------------------------------------------------------
        Public Shared Function DataDatatoV67(ByVal _DeviceData As DataObjectV345.Device.CDeviceData, _
                                             ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                             ByVal IsMonochrome As Boolean) As DataObjectV67.Device.CDeviceData

            Dim objDeviceData As New DataObjectV67.Device.CDeviceData
            With objDeviceData
                ' The V67 Address container is created even when the source has no Address, so the
                ' result always has a non-Nothing Address. Each of its three collections is
                ' converted only when the matching source collection exists; otherwise it is left
                ' as the new container holds it.
                .Address = New DataObjectV67.Device.CAddress
                If _DeviceData.Address IsNot Nothing Then
                    If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                        .Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    End If
                    If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                        .Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    End If
                    If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                        .Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                    End If
                End If

                ' Unlike Address, Authentication stays unset when the source has none.
                If (_DeviceData.Authentication IsNot Nothing) Then

                    .Authentication = New DataObjectV67.Device.CAuthentication

                    ' Nothing is passed as dest, so ConvertItem allocates a fresh CAuthSetting and
                    ' returns it.
                    .Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, _
                                                                                    Nothing)

                    If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
                        ' The app option goes only to the user conversion and the monochrome flag
                        ' only to the track conversion; the other converters take just the source
                        ' collection.
                        .Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                    End If

                    If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
                        .Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                    End If
                End If

            End With

            Return objDeviceData

        End Function

    End Class
End Namespace
