' Copies version 34 device records into their version 63 counterparts. DevicetoV63 moves the six
' identifying strings field by field. DataDatatoV63 builds the detailed device data by handing the
' address book and authentication sections to the converters in the Address and UserAuth
' namespaces. A sub-part is filled only when its source section exists, and the application option
' object is passed on only to the user collection conversion.
Namespace V34toV63
    Public Class CConvertDevice


        ''' <summary>
        '''  220.DeviceIPアドレス(SortKey2 STRING)
        '''  219.MacAddress(SortKey1 STRING)
        '''  217.CDevice.ModelName / CDeviceData.DeviceModel(STRING)
        '''  216.CDevice.SysName / CDeviceData.DeviceName(STRING)
        '''  218.SystemObjectID(STRING)
        '''  215.FirmwareVersion(STRING)
        ''' </summary>
        ''' <param name="_Device">変換元</param>
        ''' <returns>変換結果</returns>
        Public Overloads Shared Function DevicetoV63(ByVal _Device As DataObjectV34.CDevice) As DataObjectV63.CDevice
            ' The function name acts as the result variable, so this object is returned when the
            ' function ends. _Device is read without a check, so passing Nothing throws a
            ' NullReferenceException.
            DevicetoV63 = New DataObjectV63.CDevice
            '220.DeviceIPアドレス(SortKey2 STRING)
            DevicetoV63.FWVersion = _Device.FWVersion
            DevicetoV63.HostAddress = _Device.HostAddress
            DevicetoV63.MacAddress = _Device.MacAddress
            DevicetoV63.ModelName = _Device.ModelName
            DevicetoV63.SysName = _Device.SysName
            DevicetoV63.SysObjectId = _Device.SysObjectId
        End Function

        ''' <summary>
        ''' デバイス詳細情報をPSAUPTI03相当のオブジェクトに変換します。
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="oAppOption">アプリごとのオプションクラス</param>
        ''' <returns>変換結果</returns>
        Public Overloads Shared Function DataDatatoV63(ByVal source As DataObjectV34.Device.CDeviceData, ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV63.Device.CDeviceData
            DataDatatoV63 = New DataObjectV63.Device.CDeviceData

            '-------------------------------------
            'アドレス帳
            '-------------------------------------
            DataDatatoV63.Address = New DataObjectV63.Device.CAddress
            ' The Address object is created before the check, so the result carries an address
            ' book object even when the source has none. AbbrCollection is set only when the
            ' source has one.
            If Not source.Address Is Nothing Then
                '略称アドレス帳コレクション
                If Not source.Address.AbbrCollection Is Nothing Then
                    DataDatatoV63.Address.AbbrCollection = V34toV63.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If
            '-------------------------------------
            '認証
            '-------------------------------------
            If Not source.Authentication Is Nothing Then
                ' Unlike Address, Authentication stays unset in the result when the source has no
                ' authentication section.
                DataDatatoV63.Authentication = New DataObjectV63.Device.CAuthentication
                'iWCM_Code[0] →
                DataDatatoV63.Authentication.AuthSetting = V34toV63.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If Not source.Authentication.UserCollection Is Nothing Then
                    ' Only the user collection gets the application options; the track collection
                    ' below is converted without them.
                    DataDatatoV63.Authentication.UserCollection = V34toV63.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If Not source.Authentication.TrackCollection Is Nothing Then
                    DataDatatoV63.Authentication.TrackCollection = V34toV63.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return DataDatatoV63
        End Function

    End Class
End Namespace
