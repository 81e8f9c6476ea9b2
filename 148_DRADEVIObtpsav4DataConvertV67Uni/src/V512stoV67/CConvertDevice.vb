' Builds V67 device objects from V512s ones. DevicetoV67 copies the device identity fields into a
' new V67.CDevice. DataDatatoV67 assembles new device data by delegating the address book and
' authentication parts to the per-type converters in the Address and UserAuth namespaces. It
' passes the app option only to the user conversion and the monochrome flag only to the track
' conversion.
Imports V512s = DRADEVIO.bt.psa.v4.DataObjectV512s
Imports V67 = DRADEVIO.bt.psa.v4.DataObjectV67

Namespace V512stoV67

Public Class CConvertDevice

    ''' <summary>
    ''' 機器情報
    ''' </summary>
    ''' <param name="_Device"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DevicetoV67(_Device As V512s.CDevice) As V67.CDevice

        Dim convert_Device As V67.CDevice
        ' A new object is always returned; the source device is only read.
        convert_Device = New V67.CDevice

        convert_Device.FWVersion = _Device.FWVersion
        convert_Device.HostAddress = _Device.HostAddress
        convert_Device.MacAddress = _Device.MacAddress
        convert_Device.ModelName = _Device.ModelName
        convert_Device.SysName = _Device.SysName
        convert_Device.SysObjectId = _Device.SysObjectId

        Return convert_Device
    End Function
    ''' <summary>
    ''' 装置内情報
    ''' </summary>
    ''' <param name="_DeviceData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DataDatatoV67(_DeviceData As V512s.Device.CDeviceData _
                                         , oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
                                         , IsMonochrome As Boolean _
                                         ) As V67.Device.CDeviceData

        Dim DeviceData As New V67.Device.CDeviceData
        ' Starts as Nothing so CAuthSetting.ConvertItem creates a fresh V67 auth setting, which is
        ' both returned and written back into this variable.
        Dim buff As V67.Device.UserAuth.CAuthSetting = Nothing

        'アドレス帳
        DeviceData.Address = New V67.Device.CAddress
        ' The V67 address container above is created even when the source has no address data, so
        ' the result's Address is never Nothing; each collection is converted only when its source
        ' collection exists.
        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                DeviceData.Address.AbbrCollection = UnityToUnity.V512stoV67.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                DeviceData.Address.GroupAbbrCollection = UnityToUnity.V512stoV67.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                DeviceData.Address.ProgramKeyCollection = UnityToUnity.V512stoV67.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        '認証情報
        If _DeviceData.Authentication IsNot Nothing Then
            DeviceData.Authentication = New V67.Device.CAuthentication
            ' The source AuthSetting is not checked for Nothing here, and ConvertItem reads its
            ' members directly, so it must be present whenever Authentication is.
            DeviceData.Authentication.AuthSetting = UnityToUnity.V512stoV67.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, buff)

            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                DeviceData.Authentication.UserCollection = UnityToUnity.V512stoV67.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
            End If

            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                DeviceData.Authentication.TrackCollection = UnityToUnity.V512stoV67.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection _
                                                                                                                    , IsMonochrome _
                                                                                                                    )
            End If
        End If

        Return DeviceData

    End Function

End Class
End Namespace
