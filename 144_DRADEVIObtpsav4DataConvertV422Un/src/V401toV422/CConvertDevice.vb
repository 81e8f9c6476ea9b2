' Builds V422 device objects from V401 ones. DeviceToV422 copies the device's identity fields.
' DataDataToV422 assembles the device data by handing the address book and user authentication
' parts to their own V401-to-V422 converters, and it skips any part whose source is Nothing.
Namespace V401toV422
    Public Class CConvertDevice

        Public Shared Function DeviceToV422(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV401.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV422.CDevice

            ' Only these six identity fields are carried across; any other members of the V422
            ' object keep the values the new instance starts with.
            Dim objDeviceV422 As New DRADEVIO.bt.psa.v4.DataObjectV422.CDevice
            With objDeviceV422
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return objDeviceV422

        End Function


        Public Shared Function DataDataToV422(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV401.Device.CDeviceData) As DRADEVIO.bt.psa.v4.DataObjectV422.Device.CDeviceData

            Dim objDeviceDataV422 As New DRADEVIO.bt.psa.v4.DataObjectV422.Device.CDeviceData

            'アドレス帳
            objDeviceDataV422.Address = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.CAddress
            ' The address container is created even when the source has no address data. Each
            ' collection is converted only when both the source address and that collection exist;
            ' otherwise it keeps the new container's default.
            With objDeviceDataV422.Address
                '短縮
                If _DeviceData.Address IsNot Nothing AndAlso _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    .AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V401toV422.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                'グループ短縮
                If _DeviceData.Address IsNot Nothing AndAlso _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    .GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V401toV422.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                'プログラム
                If _DeviceData.Address IsNot Nothing AndAlso _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    .ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V401toV422.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End With

            'ユーザー認証
            If _DeviceData.Authentication IsNot Nothing Then
                ' When the source has no authentication data, Authentication is left as the new
                ' device data object sets it, rather than created empty.
                objDeviceDataV422.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.CAuthentication
                ' AuthSetting is converted without a null check and with Nothing as the target, so
                ' ConvertItem creates a fresh V422 object. A source without AuthSetting would fail
                ' inside that call, since ConvertItem dereferences it directly.
                objDeviceDataV422.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V401toV422.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                'ユーザー認証のユーザー情報
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    objDeviceDataV422.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V401toV422.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection)
                End If
                'ユーザー認証のトラック情報
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    objDeviceDataV422.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V401toV422.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return objDeviceDataV422

        End Function

    End Class
End Namespace
