' Builds V401 device objects from V50 ones. DeviceToV401 copies the device identity fields into a
' new object. DataDataToV401 assembles the address and authentication parts by handing each
' collection to its own converter, and passes the application options on to the user and
' track-type conversions.
#Region "Imports"
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
#End Region

Namespace V50toV401
    Public Class CConvertDevice
        ''' <summary>
        ''' Returns a new V401 device holding only firmware version, host and MAC address, model
        ''' name, system name and system object id.
        ''' </summary>
        Public Shared Function DeviceToV401(ByVal _Device As DataObjectV50.CDevice) As DataObjectV401.CDevice

            Dim objDevice As New DataObjectV401.CDevice
            objDevice.FWVersion = _Device.FWVersion
            objDevice.HostAddress = _Device.HostAddress
            objDevice.MacAddress = _Device.MacAddress
            objDevice.ModelName = _Device.ModelName
            objDevice.SysName = _Device.SysName
            objDevice.SysObjectId = _Device.SysObjectId
            Return objDevice

        End Function

        Public Shared Function DataDataToV401(ByVal _DeviceData As DataObjectV50.Device.CDeviceData, ByVal _AppOption As CAppOption) As DataObjectV401.Device.CDeviceData

            Dim dest As New DataObjectV401.Device.CDeviceData
            '★仕様追加 2010/03/12 ver50=>ver4 -----------------------------------------
            'コピー元がメンバを持っていない場合は、コピー先はインスタンス生成しない
            dest.Address = New DataObjectV401.Device.CAddress
            ' The Address container created just above exists even when the source has none, but
            ' each of its three collections is set only when the source collection exists.
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    dest.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    dest.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If


            ' Authentication is created only when the source has it; otherwise this method never
            ' assigns dest.Authentication.
            If _DeviceData.Authentication IsNot Nothing Then
                dest.Authentication = New DataObjectV401.Device.CAuthentication
                ' This option decides how a V50 track type of "UserSelect" is mapped inside
                ' CAuthSetting.ConvertItem: True gives "OnWithUserAuthentication", False gives
                ' "None".
                Dim bIsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                '★仕様追加 2010/03/12 ver50=>ver4 -----------------------------------------
                'コピー元がメンバを持っていない場合は、コピー先はインスタンス生成しない
                dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bIsNeedTrack)
                ' AuthSetting above is converted with Nothing as dest, so a new object is always
                ' built. The user and track collections are set only when present, and the user
                ' conversion also receives the application options.
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If


            End If

            Return dest

        End Function

    End Class
End Namespace
