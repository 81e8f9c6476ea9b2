' Builds V612 device objects from V55 ones. DevicetoV612 copies the device identity fields.
' DataDatatoV612 builds the device data by handing each address and authentication part to the
' matching converter in the V55toV612 namespaces, and skips any part whose source is Nothing. A
' flag read from the application option, the option itself and the monochrome flag are passed on
' to the authentication converters, which use them to shape the converted data.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device


Namespace V55toV612

    ''' <summary>
    ''' Class CConvertDevice
    ''' </summary>
    Public Class CConvertDevice
#Region "FUNCTION"

        ''' <summary>
        ''' Convert Device data V55 to V612
        ''' </summary>
        ''' <param name="_Device">DataObject V55's CDevice</param>
        ''' <returns>DataObject V612's CDevice</returns>
        Public Shared Function DevicetoV612(ByVal _Device As DataObjectV55.CDevice) As DataObjectV612.CDevice

            ' Only these six identity fields are copied; every other member keeps the value a new
            ' V612 CDevice starts with.
            Dim _DevicetoV612 As DataObjectV612.CDevice = New DataObjectV612.CDevice
            _DevicetoV612.FWVersion = _Device.FWVersion
            _DevicetoV612.HostAddress = _Device.HostAddress
            _DevicetoV612.MacAddress = _Device.MacAddress
            _DevicetoV612.ModelName = _Device.ModelName
            _DevicetoV612.SysName = _Device.SysName
            _DevicetoV612.SysObjectId = _Device.SysObjectId

            Return _DevicetoV612

        End Function

        ''' <summary>
        ''' Convert Device data V55 to V612
        ''' </summary>
        ''' <param name="_DeviceData">DataObject V55's CDeviceData</param>
        ''' <param name="_AppOption">Instance of AppOption</param>
        ''' <returns>DataObject V612's CDeviceData</returns>
        Public Shared Function DataDatatoV612(ByVal _DeviceData As DataObjectV55.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV612.Device.CDeviceData

            Dim _DeviceDatatoV612 As DataObjectV612.Device.CDeviceData = New DataObjectV612.Device.CDeviceData()
            ' The address container is created even when the source has none, so the result always
            ' has a non-null Address; each of its three collections is converted only when its
            ' source collection exists.
            _DeviceDatatoV612.Address = New DataObjectV612.Device.CAddress()
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    _DeviceDatatoV612.Address.AbbrCollection = _
                        DataConvertV612.UnityToUnity.V55toV612.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _DeviceDatatoV612.Address.GroupAbbrCollection = _
                        DataConvertV612.UnityToUnity.V55toV612.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    _DeviceDatatoV612.Address.ProgramKeyCollection = _
                        DataConvertV612.UnityToUnity.V55toV612.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Authentication
            If _DeviceData.Authentication IsNot Nothing Then
                _DeviceDatatoV612.Authentication = New DataObjectV612.Device.CAuthentication()

                ' This option decides how CAuthSetting.ConvertItem resolves a track type of
                ' UserSelect: True turns it into OnWithUserAuthentication, False into None.
                Dim isNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

                ' AuthSetting
                _DeviceDatatoV612.Authentication.AuthSetting = _
                    DataConvertV612.UnityToUnity.V55toV612.UserAuth.CAuthSetting.ConvertItem( _
                        _DeviceData.Authentication.AuthSetting, Nothing, isNeedTrack)

                ' UserCollection
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    ' The full application option and the monochrome flag go to the user
                    ' converter; the track converter below gets only the monochrome flag.
                    _DeviceDatatoV612.Authentication.UserCollection = _
                        DataConvertV612.UnityToUnity.V55toV612.UserAuth.CUser.CreateCollection( _
                        _DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If

                ' TrackCollection
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    _DeviceDatatoV612.Authentication.TrackCollection = _
                        DataConvertV612.UnityToUnity.V55toV612.UserAuth.CTrack.CreateCollection( _
                        _DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If

            End If
            ' When the source has no Authentication, the result's Authentication is whatever a new
            ' V612 CDeviceData holds, and the application option is never read.
            Return _DeviceDatatoV612
        End Function

#End Region

    End Class
End Namespace
