' Converts the V53 device and device-data objects to their V401 counterparts, always building new
' destination objects. DataDataToV401 hands each present sub-part to the matching converter in the
' Address and UserAuth namespaces. It also passes the application option down, so the track-type
' conversion can resolve user-selected tracking.
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth

Namespace V53toV401
    Public Class CConvertDevice

#Region "DeviceToV401"
        ''' <summary>
        ''' Only the six identity fields are copied into a freshly created V401 device; nothing else
        ''' on it is set here.
        ''' </summary>
        Public Shared Function DeviceToV401(ByVal _Device As DataObjectV53.CDevice) As DataObjectV401.CDevice
            Dim _DeviceDest As New DataObjectV401.CDevice
            With _DeviceDest
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return _DeviceDest
        End Function
#End Region

#Region "DataDataToV401"
        Public Shared Function DataDataToV401(ByVal _DeviceData As DataObjectV53.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV401.Device.CDeviceData
            Dim _DeviceDataDest As New DataObjectV401.Device.CDeviceData

            ' Address is always created, even when the source has none, so callers get a
            ' non-Nothing Address. Any sub-collection missing in the source is left at whatever
            ' the new object holds by default.
            _DeviceDataDest.Address = New DataObjectV401.Device.CAddress
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    _DeviceDataDest.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    _DeviceDataDest.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    _DeviceDataDest.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            If Not _DeviceData.Authentication Is Nothing Then
                _DeviceDataDest.Authentication = New DataObjectV401.Device.CAuthentication
                ' This flag reaches CAuthSetting.ConvertItem, where a source track type of
                ' "UserSelect" becomes "OnWithUserAuthentication" when the flag is True and "None"
                ' when it is False.
                Dim _IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Passing Nothing makes ConvertItem create a new V401 setting, which comes back as
                ' the return value. ConvertItem reads members of its source directly, so the
                ' source Authentication must carry an AuthSetting.
                _DeviceDataDest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _IsNeedTrack)
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    _DeviceDataDest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                    _DeviceDataDest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If
            Return _DeviceDataDest
        End Function
#End Region
    End Class
End Namespace
