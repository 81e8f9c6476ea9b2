' Converts V34 device objects to V613 at the top level. DevicetoV613 copies the identity fields.
' DataDatatoV613 converts the address book and authentication data by delegating to the per-area
' converter classes.
Namespace V34toV613

    Public Class CConvertDevice

        Public Shared Function DevicetoV613(ByVal _Device As DataObjectV34.CDevice) As DataObjectV613.CDevice
            ' Only these six identity fields are carried over, and anything else on the new V613
            ' device keeps its default.
            Dim retObj As New DataObjectV613.CDevice()
            With retObj
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return retObj
        End Function

        Public Shared Function DataDatatoV613(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.CDeviceData
            Dim dest As DRADEVIO.bt.psa.v4.DataObjectV613.Device.CDeviceData = New DataObjectV613.Device.CDeviceData

            ' The address container is created even when the source has none, so the result always
            ' has an Address that is not Nothing. Its AbbrCollection is set only when the source
            ' supplies one.
            dest.Address = New DataObjectV613.Device.CAddress
            If source.Address IsNot Nothing AndAlso source.Address.AbbrCollection IsNot Nothing Then
                dest.Address.AbbrCollection = V34toV613.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            ' Authentication is created only when the source has it. AuthSetting is then converted
            ' with a new target whenever Authentication exists. The user and track collections are
            ' converted only when present, and the user conversion also receives oAppOption.
            If source.Authentication IsNot Nothing Then
                dest.Authentication = New DataObjectV613.Device.CAuthentication
                dest.Authentication.AuthSetting = V34toV613.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If source.Authentication.UserCollection IsNot Nothing Then
                    dest.Authentication.UserCollection = V34toV613.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If source.Authentication.TrackCollection IsNot Nothing Then
                    dest.Authentication.TrackCollection = V34toV613.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return dest
        End Function

    End Class

End Namespace
