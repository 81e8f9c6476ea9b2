' Builds V511s device objects from V74 ones. Devicetov511s copies the identifying fields of a
' device. DataDatatov511s assembles the device data by calling a converter for each address-book
' and authentication area, and it passes the application options down where a conversion depends
' on user choices.
Namespace V74toV511s
Public Class CConvertDevice

    ''' <summary>
    ''' Returns a new object holding only these six copied identity fields; every other member of
    ''' the V511s device keeps its constructor default.
    ''' </summary>
    Public Shared Function Devicetov511s(ByVal _Device As DataObjectV74.CDevice) As DataObjectV511s.CDevice
        Dim p_Device As DataObjectV511s.CDevice
        p_Device = New DataObjectV511s.CDevice
        p_Device.FWVersion = _Device.FWVersion
        p_Device.HostAddress = _Device.HostAddress
        p_Device.MacAddress = _Device.MacAddress
        p_Device.ModelName = _Device.ModelName
        p_Device.SysName = _Device.SysName
        p_Device.SysObjectId = _Device.SysObjectId
        Return p_Device
    End Function

    Public Shared Function DataDatatov511s(ByVal _DeviceData As DataObjectV74.Device.CDeviceData, _
                                           ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV511s.Device.CDeviceData
        Dim p_DeviceData As DataObjectV511s.Device.CDeviceData
        p_DeviceData = New DataObjectV511s.Device.CDeviceData
        ' The Address container is created unconditionally, so the result has an empty address
        ' block even when the source has none.
        p_DeviceData.Address = New DataObjectV511s.Device.CAddress

        If Not _DeviceData.Address Is Nothing Then
            '' Address

            '' AbbrCollection
            If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                ' Each address sub-collection is converted only when the source has it; a missing
                ' one leaves the matching V511s property as the constructor set it.
                p_DeviceData.Address.AbbrCollection = DataConvertV74.UnityToUnity.V74toV511s.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            '' GroupAbbrCollection
            If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                p_DeviceData.Address.GroupAbbrCollection = DataConvertV74.UnityToUnity.V74toV511s.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            '' ProgramKeyCollection
            If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                p_DeviceData.Address.ProgramKeyCollection = DataConvertV74.UnityToUnity.V74toV511s.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        '' Authentication
        If Not _DeviceData.Authentication Is Nothing Then
            '' Auth
            p_DeviceData.Authentication = New DataObjectV511s.Device.CAuthentication
            '   AuthSetting
            Dim IsNeedOutputTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
            ' Passing Nothing as the destination makes ConvertItem create the setting. AuthSetting
            ' is not checked for Nothing, so it must exist whenever Authentication does. The bulk
            ' user-select option decides how a V74 "UserSelect" track type is resolved.
            p_DeviceData.Authentication.AuthSetting = DataConvertV74.UnityToUnity.V74toV511s.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedOutputTrack)
            '   UserCollection
            If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                ' The user converter receives the whole options object, not just the track flag.
                p_DeviceData.Authentication.UserCollection = DataConvertV74.UnityToUnity.V74toV511s.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If

            '' TrackCollection
            If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                p_DeviceData.Authentication.TrackCollection = DataConvertV74.UnityToUnity.V74toV511s.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If

        End If
        ' Authentication is assigned only when the source has it; otherwise this method leaves
        ' that property of the new data untouched.
        Return p_DeviceData
    End Function

End Class
End Namespace
