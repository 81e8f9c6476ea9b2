' Converts device data into V72 objects by delegating each area to its own converter. DevicetoV72
' makes a new V72 device record from six identity fields. DataDatatoV72 builds new V72 device data
' from V66s data, covering the address book (abbreviations, group abbreviations, program keys) and
' user authentication (auth setting, users, tracks). Source collections that are Nothing are
' skipped, which leaves the matching V72 property at whatever the new object starts with. The
' application options and the monochrome flag pass through unchanged to the user and track
' converters.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV66s.Device.Common.CEnumDefine

Namespace V66stoV72
  Public Class CConvertDevice

#Region " Fields "
#End Region

#Region " Constructors and Destructor "
#End Region

#Region " Properties "
#End Region

#Region " Methods "

    ''' <summary>
    ''' Takes and returns the V72 type; the caller gets a new object with the same six identity
    ''' values rather than the object it passed in.
    ''' </summary>
    Public Shared Function DevicetoV72(ByVal _Device As DataObjectV72.CDevice) As DataObjectV72.CDevice
      Return New DataObjectV72.CDevice With {.FWVersion = _Device.FWVersion,
                                             .HostAddress = _Device.HostAddress,
                                             .MacAddress = _Device.MacAddress,
                                             .ModelName = _Device.ModelName,
                                             .SysName = _Device.SysName,
                                             .SysObjectId = _Device.SysObjectId}
    End Function

    Public Shared Function DataDatatoV72(ByVal _DeviceData As DataObjectV66s.Device.CDeviceData, ByVal _AppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.CDeviceData
      Dim _dev As New DataObjectV72.Device.CDeviceData

      '■■■■■■■■■■■■■■■ 90 Address ■■■■■■■■■■■■■■■■■■■■■ 
      'アドレス帳
      _dev.Address = New DataObjectV72.Device.CAddress

      'メソッド
      If Not _DeviceData.Address Is Nothing Then
        'Abbr
        If Not _DeviceData.Address.AbbrCollection Is Nothing Then
          ' The Address container is created whether or not the source has an address book, while
          ' Authentication below is created only when the source has one.
          _dev.Address.AbbrCollection = DataConvertV72.UnityToUnity.V66stoV72.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
        End If

        'GroupAbbr
        If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
          _dev.Address.GroupAbbrCollection = DataConvertV72.UnityToUnity.V66stoV72.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
        End If

        'ProgramKey
        If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
          _dev.Address.ProgramKeyCollection = DataConvertV72.UnityToUnity.V66stoV72.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
        End If
      End If

      '■■■■■■■■■■■■■■■ 91 Authentication ■■■■■■■■■■■■■
      'ユーザー認証
      If Not _DeviceData.Authentication Is Nothing Then
        _dev.Authentication = New DataObjectV72.Device.CAuthentication

        'AuthSetting
        Dim boolUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect
        ' BulkFunctionConvertUserSelect decides how a "UserSelect" track type is resolved: True
        ' gives "OnWithUserAuthentication", False gives "None". Passing Nothing as dest makes
        ' ConvertItem create a new setting, and source AuthSetting is dereferenced without a
        ' check.
        _dev.Authentication.AuthSetting = DataConvertV72.UnityToUnity.V66stoV72.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, boolUserSelect)

        'User
        If Not _DeviceData.Authentication.UserCollection Is Nothing Then
          ' Users get both the application options and the monochrome flag, while tracks below get
          ' only the monochrome flag.
          _dev.Authentication.UserCollection = DataConvertV72.UnityToUnity.V66stoV72.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
        End If

        'Track
        If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
          _dev.Authentication.TrackCollection = DataConvertV72.UnityToUnity.V66stoV72.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
        End If
      End If

      Return _dev
    End Function

#End Region

  End Class
End Namespace
