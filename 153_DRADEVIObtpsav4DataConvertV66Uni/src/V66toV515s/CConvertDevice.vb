' Entry point for turning a V66 device record into a V515s one. DevicetoV515s copies the device's
' identifying properties. DataDatatoV515s builds the device data: it hands the address-book
' collections and the authentication section to the per-type converters, and passes the
' application options down so that user and tracking conversion follow the bulk-conversion choice.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV515s.UserAuth.CUser
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV515s.UserAuth.CTrack
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV515s.Address.CProgramKey
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV515s.Address.CGroupAbbr

Namespace V66toV515s


    Public Class CConvertDevice

        ''' <summary>
        ''' Always returns a new object with only these six properties copied; _Device must not be
        ''' Nothing.
        ''' </summary>
        Public Shared Function DevicetoV515s(ByVal _Device As DataObjectV66.CDevice) As DataObjectV515s.CDevice
            Dim dest As DataObjectV515s.CDevice = New DataObjectV515s.CDevice

            dest.FWVersion = _Device.FWVersion
            dest.HostAddress = _Device.HostAddress
            dest.MacAddress = _Device.MacAddress
            dest.ModelName = _Device.ModelName
            dest.SysName = _Device.SysName
            dest.SysObjectId = _Device.SysObjectId

            Return dest
        End Function

        Public Shared Function DataDatatoV515s(ByVal _DeviceData As DataObjectV66.Device.CDeviceData, ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV515s.Device.CDeviceData
            ' The result always has an Address, which stays empty when the source has none.
            ' Authentication is set only when the source has one. Each address collection is
            ' converted only when present in the source; otherwise it is left as the new CAddress
            ' holds it.
            Dim dest As DataObjectV515s.Device.CDeviceData = New DataObjectV515s.Device.CDeviceData

            dest.Address = New DataObjectV515s.Device.CAddress
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    dest.Address.AbbrCollection = DataConvertV66.UnityToUnity.V66toV515s.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                'GroupAbbrCollection
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    dest.Address.GroupAbbrCollection = DataConvertV66.UnityToUnity.V66toV515s.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                'ProgramKeyCollection
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    dest.Address.ProgramKeyCollection = DataConvertV66.UnityToUnity.V66toV515s.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            'UserAuth
            If _DeviceData.Authentication IsNot Nothing Then
                dest.Authentication = New DataObjectV515s.Device.CAuthentication
                ' This option becomes IsNeedTrack in CAuthSetting.ConvertItem. For example, when
                ' it is True a source TrackType of "UserSelect" comes out as
                ' "OnWithUserAuthentication", and when it is False as "None". _AppOption must
                ' therefore be set whenever the source has authentication data.
                Dim bUser As Boolean = _AppOption.BulkFunctionConvertUserSelect

                ' Passing Nothing as dest makes ConvertItem build a new settings object.
                ' AuthSetting itself is not checked for Nothing and must be set.
                dest.Authentication.AuthSetting = DataConvertV66.UnityToUnity.V66toV515s.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bUser)

                'UserCollection
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    dest.Authentication.UserCollection = DataConvertV66.UnityToUnity.V66toV515s.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                'TrackCollection
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    dest.Authentication.TrackCollection = DataConvertV66.UnityToUnity.V66toV515s.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return dest
        End Function

    End Class

End Namespace
