' Converts V422 device objects into new V613 ones. DevicetoV613 copies the device identity fields,
' and DataDatatoV613 assembles the address book and authentication sections by passing each
' sub-collection to its own converter. Both methods build and return a fresh destination and leave
' the source unchanged. oAppOption is forwarded only to the user converter, and IsMonochrome only
' to the track converter.
Imports V422 = DRADEVIO.bt.psa.v4.DataObjectV422
Imports V613 = DRADEVIO.bt.psa.v4.DataObjectV613

Namespace V422toV613
    ''' <summary>
    ''' V4.2.2からV6.1.3への変換(Device)クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice
        ''' <summary>
        ''' Device情報変換
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV613(ByVal _Device As V422.CDevice) As V613.CDevice

            ' Only the six identity fields below are carried over; anything else on V613.CDevice
            ' keeps the value its constructor gives it.
            Dim dst As V613.CDevice = New V613.CDevice

            dst.FWVersion = _Device.FWVersion
            dst.HostAddress = _Device.HostAddress
            dst.MacAddress = _Device.MacAddress
            dst.ModelName = _Device.ModelName
            dst.SysName = _Device.SysName
            dst.SysObjectId = _Device.SysObjectId

            Return dst

        End Function

        ''' <summary>
        ''' DeviceData情報変換
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV613(ByVal _DeviceData As V422.Device.CDeviceData, ByVal oAppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As V613.Device.CDeviceData
            Dim dst As V613.Device.CDeviceData = New V613.Device.CDeviceData

            'Address(アドレス帳)情報
            dst.Address = New V613.Device.CAddress
            ' dst.Address is created before this check, so the result always has an Address object
            ' even when the source has none. Each sub-collection is converted only when the source
            ' holds one; otherwise it stays at the new CAddress's default.
            If _DeviceData.Address IsNot Nothing Then
                'Abbr(短縮)
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    dst.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                'GroupAbbr(グループ短縮)
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    dst.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                'ProgramKey(プログラムキー)
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    dst.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            'Device認証
            If _DeviceData.Authentication IsNot Nothing Then
                ' Unlike Address, Authentication is created only when the source has it; otherwise
                ' dst.Authentication keeps whatever the CDeviceData constructor sets.
                dst.Authentication = New V613.Device.CAuthentication
                ' Nothing is passed as the ByRef destination, so ConvertItem allocates a new
                ' CAuthSetting and returns it.
                dst.Authentication.AuthSetting = UnityToUnity.V422toV613.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)
                If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
                    dst.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                End If
                If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
                    dst.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If
            Return dst
        End Function

    End Class
End Namespace
