' Builds V71 device objects for conversion. DevicetoV71 copies six identity fields of a device
' into a new V71 CDevice, while DataDatatoV71 assembles a new V71 CDeviceData by handing each part
' of the V60 data to the matching converter in the Address and UserAuth namespaces. The app option
' and the IsMonochrome flag are passed through to the user and track converters, and the option's
' user-select setting decides how a user-select track type is converted.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V60toV71

    ''' <summary>
    ''' CDeviceデータ変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' CDevice本体はコピーを行う
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV71(ByVal _Device As DataObjectV71.CDevice) As DataObjectV71.CDevice
            ' A new instance is always returned, so later changes to the result do not alter the
            ' input device.
            Dim RetDevice As New DataObjectV71.CDevice
            RetDevice.FWVersion = _Device.FWVersion
            RetDevice.HostAddress = _Device.HostAddress
            RetDevice.MacAddress = _Device.MacAddress
            RetDevice.ModelName = _Device.ModelName
            RetDevice.SysName = _Device.SysName
            RetDevice.SysObjectId = _Device.SysObjectId
            Return RetDevice
        End Function

        ''' <summary>
        ''' CDeviceDataのデータ変換処理
        ''' </summary>
        ''' <param name="_AppOption"></param>
        ''' <param name="_DeviceData"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV71(ByVal _DeviceData As DataObjectV60.Device.CDeviceData, ByVal _AppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV71.Device.CDeviceData
            'Deviceデータの格納
            Dim ret As New DataObjectV71.Device.CDeviceData

            ' Address is always created, even when the source has none, so callers get a non-null
            ' Address; any collection whose source is Nothing is left as the CAddress constructor
            ' sets it.
            ret.Address = New DataObjectV71.Device.CAddress
            '宛先情報は内容をコピー
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    ret.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    ret.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    ret.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            '認証情報の格納
            If _DeviceData.Authentication IsNot Nothing Then
                ret.Authentication = New DataObjectV71.Device.CAuthentication
                ' The user-select option becomes the IsNeedTrack argument: when the source track
                ' type is "UserSelect", True gives "OnWithUserAuthentication" and False gives
                ' "None". _AppOption is read here whenever Authentication is present.
                Dim _userselect As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Passing Nothing as dest makes ConvertItem create the V71 object, and its return
                ' value is what gets stored; AuthSetting is read with no Nothing check before it.
                ret.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _userselect)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ret.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    ret.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If

            End If

            Return ret

        End Function
    End Class

End Namespace
