' Converts V53 device objects into their V32 forms. DeviceToV32 copies a device's identity fields.
' DataDataToV32 builds V32 device data from the address book and authentication parts, handing
' each part to the matching V53toV32 Address or UserAuth converter. The application option passed
' in steers the authentication conversion, through its user-select flag and through the user
' collection converter.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.CAppOption 
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth

Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth

Namespace V53toV32
Public Class CConvertDevice

    '----------------------------------------------------------------------
    ' method :  DeviceToV32
    ' purpose : call from Device profile
    '----------------------------------------------------------------------
    Public Shared Function DeviceToV32(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice) As DRADEVIO.bt.psa.v3.DataObjectV32.CDevice
        ' Always returns a new V32 device. The six identity properties are copied unchanged, and
        ' _Device must not be Nothing.
        Dim objDeviceV32 As New DRADEVIO.bt.psa.v3.DataObjectV32.CDevice
        With objDeviceV32
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With

        Return objDeviceV32
    End Function
 
    '----------------------------------------------------------------------
    ' method :  DataDataToV32
    ' purpose : call from GetDeviceRegister Plug in
    '----------------------------------------------------------------------
    Public Shared Function DataDataToV32(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData, _
                                        ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                         As DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData

        Dim objDeviceV32 As New DRADEVIO.bt.psa.v3.DataObjectV32.Device.CDeviceData
        With objDeviceV32
            'Address
            .Address = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.CAddress
            ' The V32 Address container is created even when the source has no address data, so
            ' callers always get a non-Nothing Address. Each sub-collection is converted only when
            ' the source has it; otherwise it stays as the new container holds it.
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    .Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV32.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    .Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV32.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    .Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV32.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            'Authentication
            If _DeviceData.Authentication IsNot Nothing Then
                ' Authentication is set only when the source has one; otherwise the V32 object
                ' keeps whatever its constructor gives. _AppOption is dereferenced only inside
                ' this branch, so it may be Nothing when there is no authentication data.
                .Authentication = New DRADEVIO.bt.psa.v3.DataObjectV32.Device.CAuthentication
                ' The typed Nothing destination makes CAuthSetting.ConvertItem create a fresh
                ' setting. BulkFunctionConvertUserSelect becomes its IsNeedTrack argument, which
                ' decides whether a UserSelect track type becomes OnWithUserAuthentication or
                ' None. AuthSetting itself is read without a Nothing check.
                .Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV32.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, CType(Nothing, DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting), _AppOption.BulkFunctionConvertUserSelect)
                ' if bulk function convert U/S data
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' The whole application option is forwarded to the user converter, whereas the
                    ' track converter below receives only the collection.
                    .Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV32.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    .Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV32.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

        End With

        Return objDeviceV32
    End Function
End Class
End Namespace
