' Converts top-level device objects from V74 to V54. DeviceToV54 copies a device's identifying
' fields. DataDataToV54 assembles the V54 device data by calling per-section converters for the
' address book and for user authentication. The application options decide how a user-select
' tracking type is resolved and are passed to the user and track converters. The monochrome flag
' reaches only the track converter.
Namespace V74toV54
    ''' <summary>
    ''' V54の各データへ変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' V54のCDeviceへ変換する
        ''' </summary>
        ''' <param name="_Device">変換するデータオブジェクト</param>
        ''' <returns>変換されたデータオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV54(ByVal _Device As DataObjectV74.CDevice) As DataObjectV54.CDevice

            ' Carries only the firmware version, host and MAC addresses, model name, system name
            ' and system object ID. Every other V54 property keeps the value its constructor gives
            ' it.
            Dim oDeviceData54 As New DataObjectV54.CDevice With {.FWVersion = _Device.FWVersion, _
                                                                 .HostAddress = _Device.HostAddress, _
                                                                 .MacAddress = _Device.MacAddress, _
                                                                 .ModelName = _Device.ModelName, _
                                                                 .SysName = _Device.SysName, _
                                                                 .SysObjectId = _Device.SysObjectId}

            Return oDeviceData54
        End Function

        ''' <summary>
        ''' V54のCDeviceDataへ変換する
        ''' </summary>
        ''' <param name="_DeviceData">変換するデータオブジェクト</param>
        ''' <returns>変換されたデータオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToV54(ByVal _DeviceData As DataObjectV74.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV54.Device.CDeviceData

            Dim oDestDeviceData As New DataObjectV54.Device.CDeviceData


            '********************************************************************************
            'アドレス帳
            '********************************************************************************
            '通常アドレス帳
            oDestDeviceData.Address = New DataObjectV54.Device.CAddress
            ' The V54 address object is always created, even when the source has none. Each of its
            ' three collections is replaced only when the matching source collection is non-null;
            ' otherwise it keeps whatever the new CAddress holds.
            If _DeviceData.Address IsNot Nothing Then

                'ABbr
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    oDestDeviceData.Address.AbbrCollection = V74toV54.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                'GroupAbbr
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    oDestDeviceData.Address.GroupAbbrCollection = V74toV54.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                'ProgramKey
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    oDestDeviceData.Address.ProgramKeyCollection = V74toV54.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            '********************************************************************************
            'ユーザー認証
            '********************************************************************************
            If _DeviceData.Authentication IsNot Nothing Then

                ' Authentication is created only when the source has one; otherwise the result's
                ' Authentication is never assigned here.
                oDestDeviceData.Authentication = New DataObjectV54.Device.CAuthentication

                ' _AppOption must be non-null from this point on. CAuthSetting.ConvertItem uses
                ' this flag to turn a "UserSelect" tracking type into "OnWithUserAuthentication"
                ' when True and into "None" when False.
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

                ' Passing Nothing as dest makes ConvertItem build a new V54 auth setting. The
                ' source AuthSetting is passed without a null check.
                oDestDeviceData.Authentication.AuthSetting = V74toV54.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    oDestDeviceData.Authentication.UserCollection = _
                        V74toV54.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _
                                                                 _AppOption)
                End If

                ' The track conversion receives IsMonochrome in addition to the options; the user
                ' conversion above receives only the options.
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    oDestDeviceData.Authentication.TrackCollection = _
                        V74toV54.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _
                                                                  _AppOption, _
                                                                  IsMonochrome)
                End If
            End If

            Return oDestDeviceData
        End Function
    End Class
End Namespace
