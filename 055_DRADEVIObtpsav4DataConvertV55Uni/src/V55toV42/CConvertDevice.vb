' Builds V42 device objects from their V55 counterparts. DeviceToV42 copies a device's identity
' fields. DataDataToV42 assembles a V42 device-data object by handing the address book and
' authentication parts to the per-area converters in the Address and UserAuth namespaces. Any
' source part that is Nothing is skipped. The application option decides how the UserSelect track
' type is resolved, and it is passed on to the user conversion.
Namespace V55toV42
    Public Class CConvertDevice

        '*************************************************
        '機能：保持、更新用デバイスオブジェクトの変換関数
        '引数：_Device	CDevice
        '戻値：v4.CDevice
        '**************************************************
        Public Shared Function DeviceToV42(ByVal _Device As DataObjectV55.CDevice) As DataObjectV42.CDevice

            ' Only the six identity fields are carried over; every other property keeps the value
            ' the new V42 object starts with.
            Dim dev1 As DataObjectV42.CDevice
            dev1 = New DataObjectV42.CDevice

            dev1.FWVersion = _Device.FWVersion
            dev1.HostAddress = _Device.HostAddress
            dev1.MacAddress = _Device.MacAddress
            dev1.ModelName = _Device.ModelName
            dev1.SysName = _Device.SysName
            dev1.SysObjectId = _Device.SysObjectId

            DeviceToV42 = dev1

        End Function

        '*************************************************
        '機能：DeviceDataの変換関数
        '引数：_DeviceData	CDeviceData
        '戻値：v4.CDeviceData
        '**************************************************
        Public Overloads Shared Function DataDataToV42(ByVal _DeviceData As DataObjectV55.Device.CDeviceData, ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV42.Device.CDeviceData

            Dim devData1 As DataObjectV42.Device.CDeviceData
            devData1 = New DataObjectV42.Device.CDeviceData

            'アドレス帳
            devData1.Address = New DataObjectV42.Device.CAddress
            ' The V42 address object is created even when the source has none, so callers always
            ' find one. Each of its collections is filled only when the matching source collection
            ' is non-null.
            If Not _DeviceData.Address Is Nothing Then
                'convert list of address
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    devData1.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    devData1.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    devData1.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            '認証情報
            If Not _DeviceData.Authentication Is Nothing Then

                devData1.Authentication = New DataObjectV42.Device.CAuthentication
                'auth setting
                Dim bNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' AuthSetting is converted without a null check, so any source authentication
                ' block must carry one. Nothing is passed as the destination, so a new V42 object
                ' is created.
                devData1.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bNeedTrack)

                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    devData1.Authentication.UserCollection = DataConvertV55.UnityToUnity.V55toV42.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    ' Unlike the user conversion, the track conversion is not given the
                    ' application option.
                    devData1.Authentication.TrackCollection = DataConvertV55.UnityToUnity.V55toV42.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If

            End If

            DataDataToV42 = devData1

        End Function
    End Class
End Namespace
