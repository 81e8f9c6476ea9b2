' Converts V53 device objects to V32 ones. DeviceToV32 copies the device identity fields.
' DataDataToV32 builds the V32 device data by passing its address and authentication parts to the
' Address and UserAuth converters. The application option decides how a "UserSelect" track type is
' resolved.
Namespace V53toV32
  Public Class CConvertDevice

#Region "CDevice"

    ''' <summary>
    ''' Returns a new object holding the six identity values, copied unchanged.
    ''' </summary>
    Public Overloads Shared Function DeviceToV32(ByVal _Device As v4.DataObjectV53.CDevice) As v3.DataObjectV32.CDevice
      Dim _v3DevObj As New v3.DataObjectV32.CDevice()
      _v3DevObj.FWVersion = _Device.FWVersion
      _v3DevObj.HostAddress = _Device.HostAddress
      _v3DevObj.MacAddress = _Device.MacAddress
      _v3DevObj.ModelName = _Device.ModelName
      _v3DevObj.SysName = _Device.SysName
      _v3DevObj.SysObjectId = _Device.SysObjectId

      Return _v3DevObj
    End Function

    ''' <summary>
    ''' Address is always created, so the result has an address object even when the source has
    ''' none. Authentication is set only when the source has one.
    ''' </summary>
    Public Overloads Shared Function DataDataToV32(ByVal _DeviceData As v4.DataObjectV53.Device.CDeviceData, ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v3.DataObjectV32.Device.CDeviceData
      Dim _v3DevDataObj As New v3.DataObjectV32.Device.CDeviceData()
      Dim bIsNeedTrack As Boolean = False


      ' Address
      _v3DevDataObj.Address = New v3.DataObjectV32.Device.CAddress()
      ' Each sub-collection is converted only when the source has it. A missing one leaves that
      ' member as the new CAddress sets it.
      If _DeviceData.Address IsNot Nothing Then
        ' Abbr
        If _DeviceData.Address.AbbrCollection IsNot Nothing Then
          _v3DevDataObj.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
        End If
        ' GroupAbbr
        If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
          _v3DevDataObj.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
        End If
        ' ProgramKey
        If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
          _v3DevDataObj.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
        End If
      End If


      ' Authentication
      Dim _v3Auth As v3.DataObjectV32.Device.CAuthentication
      If _DeviceData.Authentication IsNot Nothing Then
        _v3DevDataObj.Authentication = New v3.DataObjectV32.Device.CAuthentication()
        ' CAuthSetting.ConvertItem uses this flag to turn "UserSelect" into
        ' "OnWithUserAuthentication" when True or "None" when False.
        bIsNeedTrack = _AppOption.BulkFunctionConvertUserSelect

        ' AuthSetting
        _v3Auth = _v3DevDataObj.Authentication
        ' Nothing is passed as dest, so ConvertItem creates a new V32 auth setting.
        _v3Auth.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bIsNeedTrack)
        ' UserCollection
        If _DeviceData.Authentication.UserCollection IsNot Nothing Then
          ' Only the user conversion receives the whole application option.
          _v3Auth.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
        End If
        ' TrackCollection
        If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
          _v3Auth.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
        End If
      End If

      Return _v3DevDataObj
    End Function

#End Region

  End Class
End Namespace
