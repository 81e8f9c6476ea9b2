' Builds V53 device objects from V52 ones. DeviceToV53 copies the device's identity fields.
' DataDataToV53 assembles the address book and authentication parts by delegating each collection
' to the converters in the Address and UserAuth namespaces, passing along the application option
' and the monochrome flag those converters take.
Namespace V52toV53
''' <summary>
''' CConvertDevice
''' </summary>
''' <remarks></remarks>
Public Class CConvertDevice

#Region "Static"

    ''' <summary>
    ''' DeviceData(DeviceBasicAccess)>>Unityへ変換
    ''' </summary>
    ''' <param name="_Device"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DeviceToV53(_Device As DataObjectV52.CDevice) As DataObjectV53.CDevice

        ' Only these six identity fields are carried over. Every other member of the new object
        ' keeps whatever value its constructor gives it.
        Dim _CDeviceV53 As New DataObjectV53.CDevice()

        _CDeviceV53.FWVersion = _Device.FWVersion
        _CDeviceV53.HostAddress = _Device.HostAddress
        _CDeviceV53.MacAddress = _Device.MacAddress
        _CDeviceV53.ModelName = _Device.ModelName
        _CDeviceV53.SysName = _Device.SysName
        _CDeviceV53.SysObjectId = _Device.SysObjectId

        Return _CDeviceV53

    End Function

    ''' <summary>
    ''' DeviceData(PlugInDeviceData)>>Unityへ変換
    ''' </summary>
    ''' <param name="_DeviceData"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DataDataToV53(_DeviceData As DataObjectV52.Device.CDeviceData, _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV53.Device.CDeviceData

        Dim CDeviceDataV53 As New DataObjectV53.Device.CDeviceData

        ' The address container is created even when the source has none, so the result always has
        ' an Address. Each sub-collection is converted only when its source is not Nothing;
        ' otherwise it stays as the new CAddress leaves it.
        CDeviceDataV53.Address = New DataObjectV53.Device.CAddress()

        If _DeviceData.Address IsNot Nothing Then

            If _DeviceData.Address.AbbrCollection IsNot Nothing Then

                CDeviceDataV53.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)

            End If

            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then

                CDeviceDataV53.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)

            End If

            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then

                CDeviceDataV53.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)

            End If

        End If

        ' Authentication stays unset when the source has none. When it is present, _AppOption must
        ' not be Nothing, because its user-select flag decides how AuthSetting maps a UserSelect
        ' track type. Nothing is passed as dest, so a new setting is always built here.
        If _DeviceData.Authentication IsNot Nothing Then

            CDeviceDataV53.Authentication = New DataObjectV53.Device.CAuthentication()

            Dim isBulkFunctionConvertUserSelect As Boolean

            isBulkFunctionConvertUserSelect = _AppOption.BulkFunctionConvertUserSelect

            CDeviceDataV53.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, isBulkFunctionConvertUserSelect)

            If _DeviceData.Authentication.UserCollection IsNot Nothing Then

                CDeviceDataV53.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)

            End If

            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then

                CDeviceDataV53.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)

            End If

        End If

        Return CDeviceDataV53

    End Function
#End Region

End Class
End Namespace
