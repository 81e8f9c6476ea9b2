' Builds the V421 device record and its device data from their V66 counterparts. DeviceToV421
' copies the device identity fields. DataDataToV421 converts the address book and authentication
' sections by delegating to per-type converters, and passes application options where a conversion
' depends on them.
Namespace V66toV421
    Public Class CConvertDevice
        ''' <summary>
        ''' Creates a new target and copies the six identity fields, such as firmware version, host
        ''' and MAC address, exactly as they stand.
        ''' </summary>
        Shared Function DeviceToV421(ByVal _Device As v4.DataObjectV66.CDevice) As v4.DataObjectV421.CDevice
            Dim dev As New v4.DataObjectV421.CDevice()
            dev.FWVersion = _Device.FWVersion
            dev.HostAddress = _Device.HostAddress
            dev.MacAddress = _Device.MacAddress
            dev.ModelName = _Device.ModelName
            dev.SysName = _Device.SysName
            dev.SysObjectId = _Device.SysObjectId
            Return dev

        End Function
        '*********************************************************************************
        '	機能：データ本体のコンバート処理
        '	引数：in:データオブジェクトV66
        '　　　:in:AppOption設定
        '	戻値：データオブジェクトV421
        '	機能：
        '	備考：
        '*********************************************************************************
        Shared Function DataDataToV421(ByVal _DeviceData As v4.DataObjectV66.Device.CDeviceData, ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV421.Device.CDeviceData
            Dim deviceData As New v4.DataObjectV421.Device.CDeviceData

            '---- AddressData
            deviceData.Address = New v4.DataObjectV421.Device.CAddress()
            ' The address container is always created, but each collection is converted only when
            ' the source has one. Otherwise it keeps whatever the new CAddress starts with.
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    deviceData.Address.AbbrCollection = DataConvertV66.UnityToUnity.V66toV421.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    deviceData.Address.GroupAbbrCollection = DataConvertV66.UnityToUnity.V66toV421.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    deviceData.Address.ProgramKeyCollection = DataConvertV66.UnityToUnity.V66toV421.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            '---- authdata
            If _DeviceData.Authentication IsNot Nothing Then
                ' Authentication is built only when the source has it. When it is absent, the
                ' result keeps the value the new CDeviceData starts with.
                deviceData.Authentication = New v4.DataObjectV421.Device.CAuthentication
                Dim IsNeedTrack As Boolean
                ' This option decides how a V66 "UserSelect" track type is resolved during the
                ' auth setting conversion: True maps it to tracking with user authentication,
                ' False maps it to "None".
                IsNeedTrack = _AppOption.BulkFunctionConvertUserSelect
                ' Passing Nothing as the target makes ConvertItem create a fresh AuthSetting
                ' rather than fill an existing one.
                deviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem( _
                   _DeviceData.Authentication.AuthSetting _
                  , Nothing _
                  , IsNeedTrack)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' The user conversion also receives the application options, unlike the track
                    ' conversion below.
                    deviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    deviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If
            Return deviceData
        End Function
    End Class
End Namespace
