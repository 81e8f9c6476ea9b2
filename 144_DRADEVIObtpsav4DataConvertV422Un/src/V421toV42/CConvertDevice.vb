' Builds the V42 device objects from their V421 counterparts. DeviceToV42 copies the identifying
' fields of a device. DataDataToV42 rebuilds the device data by passing the address collections to
' the Address converters and the authentication data to the UserAuth converters. Each collection
' is converted only when the source has it; otherwise the new object keeps whatever its
' constructor set.
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device

Namespace V421toV42

    Public Class CConvertDevice


#Region "旧→新 機器情報"
        ''' <summary>
        ''' Returns a fresh object on each call, and only the six identifying fields are carried
        ''' over.
        ''' </summary>
        Public Shared Function DeviceToV42(ByVal _Device As DataObjectV421.CDevice) As DataObjectV42.CDevice

            Dim DeviceV40 As DataObjectV42.CDevice

            DeviceV40 = New DataObjectV42.CDevice

            DeviceV40.FWVersion = _Device.FWVersion
            DeviceV40.HostAddress = _Device.HostAddress
            DeviceV40.MacAddress = _Device.MacAddress
            DeviceV40.ModelName = _Device.ModelName
            DeviceV40.SysName = _Device.SysName
            DeviceV40.SysObjectId = _Device.SysObjectId

            Return DeviceV40

        End Function
#End Region

#Region "旧→新 デバイスデータ"
        Public Shared Function DataDataToV42(ByVal _DeviceData As DataObjectV421.Device.CDeviceData) As DataObjectV42.Device.CDeviceData

            Dim DeviceDataV42 As DataObjectV42.Device.CDeviceData

            DeviceDataV42 = New DataObjectV42.Device.CDeviceData

            '*********************************
            '* DeviceDataV42.Address
            '*********************************
            DeviceDataV42.Address = New DataObjectV42.Device.CAddress
            ' An Address object is always created above, even when the source has none.
            ' Sub-collections missing in the source stay as the CAddress constructor leaves them.
            If Not (_DeviceData.Address Is Nothing) Then
                ' 短縮情報
                If Not (_DeviceData.Address.AbbrCollection Is Nothing) Then
                    DeviceDataV42.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                ' グループ情報
                If Not (_DeviceData.Address.GroupAbbrCollection Is Nothing) Then
                    DeviceDataV42.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                ' プログラム情報
                If Not (_DeviceData.Address.ProgramKeyCollection Is Nothing) Then
                    DeviceDataV42.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            '/****************************************************/
            '/*	DeviceData認証情報   （旧情報含む場合は全変換）        */
            '/****************************************************/
            If Not (_DeviceData.Authentication Is Nothing) Then
                ' Unlike Address, Authentication is created only when the source carries it, so
                ' its absence in V421 is kept in V42.
                DeviceDataV42.Authentication = New DataObjectV42.Device.CAuthentication
                ' Nothing is passed as dest, so ConvertItem creates a new setting. The source
                ' AuthSetting is read there without a null check, so it must be present whenever
                ' Authentication is.
                DeviceDataV42.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                ' ユーザーリスト
                If Not (_DeviceData.Authentication.UserCollection Is Nothing) Then
                    DeviceDataV42.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection)
                End If
                ' カードリスト
                If Not (_DeviceData.Authentication.TrackCollection Is Nothing) Then
                    DeviceDataV42.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return DeviceDataV42
        End Function

#End Region


    End Class

End Namespace
