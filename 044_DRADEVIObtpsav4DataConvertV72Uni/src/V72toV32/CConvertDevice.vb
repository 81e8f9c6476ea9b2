' Builds V32 device objects from V72 ones. DeviceToV32 copies the device identity fields.
' DataDataToV32 assembles address-book and authentication data by delegating each part to the
' converters in the Address and UserAuth namespaces, passing the application options down to the
' parts that take them.
Imports DRADEVIO.bt.psa.v4.DataObjectV72
Imports DRADEVIO.bt.psa.v3.DataObjectV32
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device

Namespace V72toV32


    Public Class CConvertDevice

        ''' <summary>
        ''' Returns a new object on every call; the six identity values are copied unchanged.
        ''' </summary>
        Public Shared Function DeviceToV32(ByVal _Device As DataObjectV72.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV32.CDevice

            Dim newDeviceV34 As New DRADEVIO.bt.psa.v3.DataObjectV32.CDevice
            With newDeviceV34
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return newDeviceV34

        End Function


        Public Shared Function DataDataToV32(ByVal _DeviceData As DataObjectV72.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData

            Dim newDeviceDataV32 As New DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData

            ' The address container is created even when the source has none, so the result always
            ' carries a non-null Address. Each of the three collections is converted only when it
            ' is present in the source.
            newDeviceDataV32.Address = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.CAddress()
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then

                    newDeviceDataV32.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then

                    newDeviceDataV32.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then

                    newDeviceDataV32.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If


            ' Authentication is created only when the source has it; otherwise the result keeps
            ' whatever the new CDeviceData starts with. The options object is read only inside
            ' this branch.
            If _DeviceData.Authentication IsNot Nothing Then
                newDeviceDataV32.Authentication = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.CAuthentication()
                ' This option becomes IsNeedTrack, which decides whether a "UserSelect" track type
                ' turns into "OnWithUserAuthentication" or "None". Passing Nothing as dest makes
                ' ConvertItem create a fresh setting.
                Dim b As Boolean = _AppOption.BulkFunctionConvertUserSelect
                newDeviceDataV32.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, b)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    newDeviceDataV32.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    newDeviceDataV32.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            Return newDeviceDataV32

        End Function

    End Class

End Namespace
