' Builds V66 device objects from V401 ones. DevicetoV66 copies a device's identifying fields.
' DataDatatoV66 assembles the device data by delegating the address book, groups, program keys,
' authentication setting, users and tracks to the per-type converters in the Address and UserAuth
' namespaces. It skips each collection whose source is Nothing. The application option imported
' here is passed only to the user conversion.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V401toV66
    ''' <summary>
    ''' デバイスデータを変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice
        ''' <summary>
        ''' デバイスを変換する
        ''' </summary>
        ''' <param name="_Device">DataObjectV401のデバイスオブジェクト</param>
        ''' <returns>変換後のデバイスオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV66(ByVal _Device As DataObjectV401.CDevice) As DataObjectV66.CDevice
            ' Only the six identifying fields below are copied; every other member of the new V66
            ' device keeps the value its constructor gives it.
            Dim objDevice As New DataObjectV66.CDevice
            objDevice.FWVersion = _Device.FWVersion
            objDevice.HostAddress = _Device.HostAddress
            objDevice.MacAddress = _Device.MacAddress
            objDevice.ModelName = _Device.ModelName
            objDevice.SysName = _Device.SysName
            objDevice.SysObjectId = _Device.SysObjectId
            Return objDevice
        End Function

        ''' <summary>
        ''' デバイスデータを変換する
        ''' </summary>
        Public Shared Function DataDatatoV66(ByVal _DeviceData As DataObjectV401.Device.CDeviceData, _
                                             ByVal _AppOption As CAppOption) As DataObjectV66.Device.CDeviceData
            ' Address is always created, even when the source has none, so the result always
            ' carries an address container, possibly empty; Authentication, by contrast, is set
            ' only when the source has one.
            Dim objDeviceData As New DataObjectV66.Device.CDeviceData

            '************************************************************
            'Addressデータ
            '************************************************************
            objDeviceData.Address = New DataObjectV66.Device.CAddress
            ' Each of the three collections is converted only if it is present in the source; a
            ' missing one leaves whatever the new CAddress holds by default.
            If (_DeviceData.Address IsNot Nothing) Then
                'アドレス帳データを変換する
                If Not (_DeviceData.Address.AbbrCollection Is Nothing) Then
                    objDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                'グループデータを変換する
                If Not (_DeviceData.Address.GroupAbbrCollection Is Nothing) Then
                    objDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                'プログラムデータを変換する
                If Not (_DeviceData.Address.ProgramKeyCollection) Is Nothing Then
                    objDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            '************************************************************
            'Authenticationデータ
            '************************************************************
            If (_DeviceData.Authentication IsNot Nothing) Then
                ' AuthSetting is converted without a null check and with Nothing as the target, so
                ' CAuthSetting.ConvertItem always builds a fresh V66 setting; the source
                ' AuthSetting must therefore be non-null whenever Authentication is.
                objDeviceData.Authentication = New DataObjectV66.Device.CAuthentication
                '共通認証設定
                objDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                'ユーザー
                If (Not _DeviceData.Authentication.UserCollection Is Nothing) Then
                    ' Only the user conversion receives the application option; tracks and the
                    ' auth setting are converted from the source data alone.
                    objDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                'ユーザートラック
                If (Not _DeviceData.Authentication.TrackCollection Is Nothing) Then
                    objDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return objDeviceData
        End Function


    End Class
End Namespace
