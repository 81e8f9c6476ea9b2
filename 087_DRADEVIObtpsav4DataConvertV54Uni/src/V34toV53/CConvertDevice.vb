' Converts V34 device objects into new V53 ones. DevicetoV53 copies six identity fields into a
' fresh V53 device. DataDatatoV53 builds fresh V53 device data and hands each part to its own
' converter: the address abbreviation collection goes to Address.CAbbr, the authentication setting
' to UserAuth.CAuthSetting.ConvertItem, and the user and track collections to UserAuth.CUser and
' UserAuth.CTrack. Every part whose source is present is converted, and the rest stay unset in the
' result.
Imports DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V34toV53
    Public Class CConvertDevice
        Public Shared Function DevicetoV53(ByVal _Device As DataObjectV34.CDevice) As DataObjectV53.CDevice
            Dim objDeviceV54 As DataObjectV53.CDevice

            objDeviceV54 = New DataObjectV53.CDevice()
            objDeviceV54.FWVersion = _Device.FWVersion
            objDeviceV54.HostAddress = _Device.HostAddress
            objDeviceV54.MacAddress = _Device.MacAddress
            objDeviceV54.ModelName = _Device.ModelName
            objDeviceV54.SysName = _Device.SysName
            objDeviceV54.SysObjectId = _Device.SysObjectId

            Return objDeviceV54
        End Function

        '機器設定-ユーザー認証データの変換
        Public Shared Function DataDatatoV53(ByVal source As DataObjectV34.Device.CDeviceData, ByVal oAppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV53.Device.CDeviceData
            Dim objDeviceData As DataObjectV53.Device.CDeviceData

            objDeviceData = New DataObjectV53.Device.CDeviceData()

            '認証情報の変換
            objDeviceData.Address = New DataObjectV53.Device.CAddress()
            ' The V53 Address object is created even when the source has none. Its AbbrCollection
            ' is filled only when the source has both an address and a collection.
            If (source.Address IsNot Nothing) AndAlso (source.Address.AbbrCollection IsNot Nothing) Then
                objDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            If (source.Authentication IsNot Nothing) Then
                objDeviceData.Authentication = New DataObjectV53.Device.CAuthentication()
                ' Authentication stays Nothing when the source has none. When it is present,
                ' AuthSetting is passed on without a check, so the V34 authentication must carry
                ' one. Passing Nothing as dest makes ConvertItem allocate a new V53 setting.
                objDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If (source.Authentication.UserCollection IsNot Nothing) Then
                    ' oAppOption reaches only the user conversion.
                    objDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If (source.Authentication.TrackCollection IsNot Nothing) Then
                    objDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return objDeviceData
        End Function

    End Class
End Namespace
