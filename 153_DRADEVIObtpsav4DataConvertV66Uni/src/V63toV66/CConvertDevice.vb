' Builds V66 device objects. DevicetoV66 copies six identity properties of a V66 device into a new
' instance. DataDatatoV66 builds new V66 device data from V63 data: it sends the address
' collections to the address converters and the authentication part to the user-auth converters.
' The app option and the monochrome flag are only passed on to the authentication converters.
Imports DRADEVIO.bt.psa.v2

Namespace V63toV66

    Public Class CConvertDevice

        ''' <summary>
        ''' Only the six properties below are carried into the new object. Any other property keeps
        ''' the value a new CDevice starts with.
        ''' </summary>
        Public Shared Function DevicetoV66(ByVal _Device As DataObjectV66.CDevice) As DataObjectV66.CDevice

            Dim DeviceData As New DataObjectV66.CDevice

            DeviceData.FWVersion = _Device.FWVersion
            DeviceData.HostAddress = _Device.HostAddress
            DeviceData.MacAddress = _Device.MacAddress
            DeviceData.ModelName = _Device.ModelName
            DeviceData.SysName = _Device.SysName
            DeviceData.SysObjectId = _Device.SysObjectId

            Return DeviceData

        End Function

        Public Shared Function DataDatatoV66(ByVal _DeviceData As v4.DataObjectV63.Device.CDeviceData, _
                                                 ByVal _AppOption As Plugin.InterfaceDefine.AppOption.CAppOption, _
                                                 ByVal IsMonochrome As Boolean) As DataObjectV66.Device.CDeviceData

            Dim DeviceData As New DataObjectV66.Device.CDeviceData

            '2.ADDRESS
            DeviceData.Address = New DataObjectV66.Device.CAddress()

            ' Address is always created on the result, so a source with no address still gives an
            ' empty V66 address. Each collection is converted only when present, and otherwise
            ' stays as the new CAddress has it.
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    DeviceData.Address.AbbrCollection = DataConvertV66.UnityToUnity.V63toV66.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    DeviceData.Address.GroupAbbrCollection = DataConvertV66.UnityToUnity.V63toV66.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    DeviceData.Address.ProgramKeyCollection = DataConvertV66.UnityToUnity.V63toV66.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            '4.USERAUTH
            If _DeviceData.Authentication IsNot Nothing Then

                ' Authentication is built only when the source has it. _AppOption is read only
                ' inside this branch, so it must be non-null whenever the source carries
                ' authentication.
                DeviceData.Authentication = New DataObjectV66.Device.CAuthentication

                Dim ConvertUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect

                ' Passing Nothing as dest makes ConvertItem create a fresh setting. The bulk
                ' user-select option becomes its track flag, which decides what a "UserSelect"
                ' track type becomes.
                DeviceData.Authentication.AuthSetting = DataConvertV66.UnityToUnity.V63toV66.UserAuth.CAuthSetting.ConvertItem( _
                    _DeviceData.Authentication.AuthSetting, Nothing, ConvertUserSelect)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    DeviceData.Authentication.UserCollection = DataConvertV66.UnityToUnity.V63toV66.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If

                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    DeviceData.Authentication.TrackCollection = DataConvertV66.UnityToUnity.V63toV66.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return DeviceData

        End Function

    End Class

End Namespace
