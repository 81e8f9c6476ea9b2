' Converts V40 device objects into their V345 counterparts by building new V345 instances and
' filling them from the source. The flat device record is copied field by field. The device data
' tree passes its address abbreviations and its authentication settings, users and tracks to the
' matching converters in the Address and UserAuth namespaces. The source objects are only read,
' and each result is a freshly built object returned to the caller.
Namespace V40toV345
''' <summary>
''' Device情報のコンバータ機能を提供します。
''' </summary>
Public Class CConvertDevice
    ''' <summary>
    ''' Device情報をV345に変換します。
    ''' </summary>
    ''' <param name="_Device">[I]V40のDevice情報</param>
    ''' <returns>V345のDevice情報</returns>
    Public Overloads Shared Function DeviceToV345(ByVal _Device As DataObjectV40.CDevice) As DataObjectV345.CDevice
        ' Every call builds a new V345 object, so the result never shares its top-level instance
        ' with the source; the six properties below are the only ones this method carries over.
        Dim objDeviceV345 As New DataObjectV345.CDevice
        objDeviceV345.FWVersion = _Device.FWVersion
        objDeviceV345.HostAddress = _Device.HostAddress
        objDeviceV345.MacAddress = _Device.MacAddress
        objDeviceV345.ModelName = _Device.ModelName
        objDeviceV345.SysName = _Device.SysName
        objDeviceV345.SysObjectId = _Device.SysObjectId

        Return objDeviceV345
    End Function

    ''' <summary>
    ''' Device情報をV345に変換します。
    ''' </summary>
    ''' <param name="source">[I]V40のDevice情報</param>
    ''' <returns>V345のDevice情報</returns>
    Public Overloads Shared Function DataDataToV345(ByVal source As DataObjectV40.Device.CDeviceData) As DataObjectV345.Device.CDeviceData

        Dim dest As New DataObjectV345.Device.CDeviceData

        ' Address is created even when the source has none, so callers can rely on dest.Address
        ' being set; only its abbreviation collection depends on the source being present.
        dest.Address = New DataObjectV345.Device.CAddress
        If source.Address IsNot Nothing AndAlso source.Address.AbbrCollection IsNot Nothing Then
            dest.Address.AbbrCollection = V40toV345.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
        End If


        If source.Authentication IsNot Nothing Then
            dest.Authentication = New DataObjectV345.Device.CAuthentication
            ' Passing Nothing as the ByRef destination makes ConvertItem build a fresh V345
            ' setting. Authentication stays Nothing when the source has none, and each collection
            ' is converted only when the source provides it.
            dest.Authentication.AuthSetting = V40toV345.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

            If source.Authentication.UserCollection IsNot Nothing Then
                dest.Authentication.UserCollection = V40toV345.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection)
            End If

            If source.Authentication.TrackCollection IsNot Nothing Then
                dest.Authentication.TrackCollection = V40toV345.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
            End If
        End If

        Return dest
    End Function

End Class
End Namespace
