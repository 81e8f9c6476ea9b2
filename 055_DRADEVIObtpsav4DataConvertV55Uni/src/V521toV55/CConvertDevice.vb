' Builds V55 device objects from V521 ones. DeviceToV55 copies the device identity fields.
' DataDataToV55 assembles the device data by delegating each address and authentication part to
' the matching V521toV55 converter, and it skips any part the source does not carry.
Namespace V521toV55
Public Class CConvertDevice

    ''' <summary>
    ''' Only the six identity fields below are carried over; every other member of the new V55
    ''' device is left as its constructor sets it.
    ''' </summary>
    Public Shared Function DeviceToV55(ByVal _Device As DataObjectV521.CDevice) As DataObjectV55.CDevice
        Dim objDevice As New DataObjectV55.CDevice

        With objDevice
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With

        Return objDevice
    End Function

    Public Shared Function DataDataToV55(ByVal _DeviceData As DataObjectV521.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV55.Device.CDeviceData

        Dim objDeviceData As New DataObjectV55.Device.CDeviceData

        ' The V55 address container is created even when the source has no address data, so
        ' callers always get a non-null Address. Each collection is converted only when the source
        ' one exists; otherwise it keeps its default.
        objDeviceData.Address = New DataObjectV55.Device.CAddress
        'Address情報をコピー
        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                objDeviceData.Address.AbbrCollection = DataConvertV55.UnityToUnity.V521toV55.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                objDeviceData.Address.GroupAbbrCollection = DataConvertV55.UnityToUnity.V521toV55.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                objDeviceData.Address.ProgramKeyCollection = DataConvertV55.UnityToUnity.V521toV55.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If


        '認証情報をコピー
        If _DeviceData.Authentication IsNot Nothing Then
            ' Authentication is built only when the source has it. Passing Nothing as dest makes
            ' CAuthSetting.ConvertItem allocate the V55 setting itself.
            objDeviceData.Authentication = New DataObjectV55.Device.CAuthentication
            objDeviceData.Authentication.AuthSetting = DataConvertV55.UnityToUnity.V521toV55.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                ' The app option and monochrome flag go to the user conversion, while the track
                ' conversion below receives only the monochrome flag.
                objDeviceData.Authentication.UserCollection = _
                DataConvertV55.UnityToUnity.V521toV55.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
            End If

            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                objDeviceData.Authentication.TrackCollection = _
                DataConvertV55.UnityToUnity.V521toV55.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If

        End If
        Return objDeviceData
    End Function

End Class

End Namespace
