' Converts V322 device records into the V63 model. DevicetoV63 copies the device identity fields
' one to one. DataDatatoV63 builds the V63 device data by passing the address book, authentication
' settings, users and tracks to the matching V322-to-V63 converters. It always creates the address
' section, but creates the authentication section only when the source has one.
Imports DRADEVIO.bt.psa.v4.DataObjectV63

Namespace V322toV63
Public Class CConvertDevice
    ''' <summary>
    '''   V63型に変換する
    ''' </summary>
    ''' <param name="_Device">変換前(MFPデータ)</param>
    ''' <returns>変換後(MFPデータ)</returns>
    Public Shared Function DevicetoV63(_Device As DataObjectV322.CDevice) As CDevice
        ' A new V63 object is filled field by field, and _Device is read without a check, so it
        ' must be non-null.
        Dim objDevice As New CDevice

        objDevice.FWVersion = _Device.FWVersion
        objDevice.HostAddress = _Device.HostAddress
        objDevice.MacAddress = _Device.MacAddress
        objDevice.ModelName = _Device.ModelName
        objDevice.SysName = _Device.SysName
        objDevice.SysObjectId = _Device.SysObjectId

        Return objDevice
    End Function

    ''' <summary>
    '''   V63型に変換する
    ''' </summary>
    ''' <param name="source">変換前(MFPデータ)</param>
    ''' <param name="oAppOption">変換前Option情報</param>
    ''' <param name="IsMonochrome">MFPがMonochrome機かどうか</param> 
    ''' <returns>変換後(MFPデータ)</returns>
    Public Shared Function DataDatatoV63(ByVal source As DataObjectV322.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, IsMonochrome As Boolean) As Device.CDeviceData
        Dim dest As New Device.CDeviceData

        '------- 住所帳 --------------------------------------
        dest.Address = New Device.CAddress
        ' The address section always exists in the result. Its abbreviation collection is set only
        ' when the source has one, so a missing source address or collection yields an empty V63
        ' address section.
        If source.Address IsNot Nothing AndAlso source.Address.AbbrCollection IsNot Nothing Then
            dest.Address.AbbrCollection = DataConvertV63.UnityToUnity.V322toV63.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
        End If
        '-----------------------------------------------------
        If source.Authentication Is Nothing = False Then
            ' Authentication is created only when source has it; otherwise dest.Authentication
            ' stays unset. Settings are converted through CAuthSetting.ConvertItem with a literal
            ' Nothing, so the new object comes back as the return value, not through the ByRef
            ' argument.
            dest.Authentication = New Device.CAuthentication

            '------- 認証/部門管理 -------------------------------
            dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

            If source.Authentication.UserCollection IsNot Nothing Then
                ' The user converter also receives the app options and the track converter
                ' receives the monochrome flag, and each collection is converted only when the
                ' source holds one.
                dest.Authentication.UserCollection = DataConvertV63.UnityToUnity.V322toV63.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
            End If

            If source.Authentication.TrackCollection IsNot Nothing Then
                dest.Authentication.TrackCollection = DataConvertV63.UnityToUnity.V322toV63.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection, IsMonochrome)
            End If
            '-----------------------------------------------------
        End If

        Return dest
    End Function

End Class
End Namespace
