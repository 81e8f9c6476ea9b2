' Builds new device objects from given ones for conversion. DeviceToV52 copies the device's
' identity fields into a new device. DataDataToV52 assembles new device data from the address and
' authentication sections, handing each nested collection to its own converter. The application
' option decides how a UserSelect track type is rewritten.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter
Namespace V52toV322

Public Class CConvertDevice

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''     Convert Device Information for V322 to V52 </summary>
    ''' <param name="_Device">[In]Device Data of host</param>
    ''' <returns>Destination Device Data</returns>
    ''' --------------------------------------------------------------------------------
    Public Shared Function DeviceToV52(ByVal _Device As Global.DRADEVIO.bt.psa.v4.DataObjectV5211.CDevice) As Global.DRADEVIO.bt.psa.v4.DataObjectV5211.CDevice

        ' A new object is always returned, so the passed device is only read here. _Device must
        ' not be Nothing, because its fields are read without a check.
        Dim _NewDevice As Global.DRADEVIO.bt.psa.v4.DataObjectV5211.CDevice = New Global.DRADEVIO.bt.psa.v4.DataObjectV5211.CDevice

        _NewDevice.FWVersion = _Device.FWVersion
        _NewDevice.HostAddress = _Device.HostAddress
        _NewDevice.MacAddress = _Device.MacAddress
        _NewDevice.ModelName = _Device.ModelName
        _NewDevice.SysName = _Device.SysName
        _NewDevice.SysObjectId = _Device.SysObjectId

        Return _NewDevice

    End Function


    ''' --------------------------------------------------------------------------------
    ''' <summary>
    '''     Convert Device Data From V52 To V322 </summary>
    ''' <param name="_DeviceData">[In]Data of V52</param>
    ''' <returns>V322 Data</returns>
    ''' <history>
    '''     (VN Modify 2017/12/27)
    ''' </history>
    ''' --------------------------------------------------------------------------------
    Public Shared Function DataDataToV52(ByVal _DeviceData As Global.DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CDeviceData, ByVal _AppOption As CAppOption) As Global.DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CDeviceData

        ' Create new DataDate
        Dim _NewDeviceData As Global.DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CDeviceData = New Global.DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CDeviceData

        ' Address
        _NewDeviceData.Address = New Global.DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CAddress()
        ' The new Address object is created even when the source has none, so the result always
        ' carries an address section. Each of the three collections is converted only when
        ' present; otherwise it is left as the new CAddress sets it.
        If Nothing IsNot _DeviceData.Address Then
            If Nothing IsNot _DeviceData.Address.AbbrCollection Then
                _NewDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If Nothing IsNot _DeviceData.Address.GroupAbbrCollection Then
                _NewDeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If Nothing IsNot _DeviceData.Address.ProgramKeyCollection Then
                _NewDeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        ' Authentication
        If Nothing IsNot _DeviceData.Authentication Then
            ' Unlike Address, Authentication is created only when the source has one, so a source
            ' without it gives data whose Authentication is not assigned here.
            _NewDeviceData.Authentication = New Global.DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CAuthentication()

            ' Passing Nothing as dest makes ConvertItem build a new setting rather than write into
            ' an existing one. The option is read only inside this branch, so _AppOption is
            ' touched only when authentication is present.
            Dim _CAuthSetting As Global.DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CAuthSetting = Nothing
            Dim _bTrackUserSelect As Boolean
            _bTrackUserSelect = _AppOption.BulkFunctionConvertUserSelect

            ' ConvertItem reads the source's nested members directly, so AuthSetting must be set
            ' whenever Authentication is. With the option True a UserSelect track becomes
            ' OnWithUserAuthentication; with False it becomes None.
            _NewDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, _CAuthSetting, _bTrackUserSelect)

            If Nothing IsNot _DeviceData.Authentication.UserCollection Then
                _NewDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If

            If Nothing IsNot _DeviceData.Authentication.TrackCollection Then
                _NewDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If
        End If

        Return _NewDeviceData
    End Function

End Class
End Namespace
