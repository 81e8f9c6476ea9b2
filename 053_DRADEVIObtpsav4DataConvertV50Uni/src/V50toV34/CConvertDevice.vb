' Builds V34 device objects from V50 ones. DeviceToV34 copies the identifying fields of a device.
' DataDataToV34 assembles the address and authentication sections and delegates each collection to
' the matching converter under Address and UserAuth. The AppOption given to DataDataToV34 supplies
' BulkFunctionConvertUserSelect, which decides how a "UserSelect" track type is mapped during the
' AuthSetting conversion.
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV34.Common
Imports DV34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports DV50 = DRADEVIO.bt.psa.v4.DataObjectV50

Namespace V50toV34
Public Class CConvertDevice


    ''' <summary>
    ''' デバイス情報DataObject変換処理
    ''' </summary>
    ''' <param name="_Device">V50版</param>
    ''' <returns>V34版</returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function DeviceToV34(ByVal _Device As DV50.CDevice) As DV34.CDevice

        ' Only these six identity fields are transferred; every other member of the new V34 device
        ' keeps whatever its constructor sets.
        Dim DV34Device As New DV34.CDevice

        DV34Device.FWVersion = _Device.FWVersion
        DV34Device.HostAddress = _Device.HostAddress
        DV34Device.MacAddress = _Device.MacAddress
        DV34Device.ModelName = _Device.ModelName
        DV34Device.SysName = _Device.SysName
        DV34Device.SysObjectId = _Device.SysObjectId

        Return DV34Device

    End Function

    ''' <summary>
    ''' デバイス情報DataData変換処理
    ''' </summary>
    ''' <param name="_DeviceData">V50版</param>
    ''' <param name="_AppOption">CAppOption</param>
    ''' <returns>V34版</returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function DataDataToV34(ByVal _DeviceData As DV50.Device.CDeviceData, _
                                  ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DV34.Device.CDeviceData

        Dim DVTDev As New DV34.Device.CDeviceData

        'Address
        DVTDev.Address = New DV34.Device.CAddress
        ' The V34 Address object is always created, even when the source has none, so the result
        ' never has a Nothing Address. Each collection below is converted only when present and
        ' otherwise left as the constructor set it.
        If _DeviceData.Address IsNot Nothing Then

            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                DVTDev.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                DVTDev.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                DVTDev.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If

        End If

        'Authentication
        If _DeviceData.Authentication IsNot Nothing Then
            ' Unlike Address, Authentication is created only when the source has one, so it stays
            ' Nothing otherwise.
            DVTDev.Authentication = New DV34.Device.CAuthentication

            'For DefaultConvert
            'IsNeedTrack = 1：Truck使うユーザー　→ オリジナル使用をそのまま
            'IsNeedTrack = 0：Truck使わないユーザー
            Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
            ' Passing Nothing as dest makes ConvertItem build a new AuthSetting. With IsNeedTrack
            ' True, a source TrackType of "UserSelect" becomes "OnWithUserAuthentication"; with
            ' False it becomes "None". The source AuthSetting is read without a null check, so it
            ' must be present.
            DVTDev.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)

            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                ' The AppOption is passed on to the user converter as well.
                DVTDev.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If

            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                DVTDev.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If

        End If

        Return DVTDev

    End Function

End Class
End Namespace
