' Builds V66 device objects from their V51 counterparts, with one shared function per part.
' DevicetoV66 copies the identifying fields of the device itself. DataDatatoV66 assembles the
' device data by delegating each collection to the per-type converters in the Address and UserAuth
' namespaces. It passes the app option and the monochrome flag on to the user converter, and the
' monochrome flag alone to the track converter. Source parts that are Nothing are skipped, except
' the address book, which is created every time.
Namespace V51toV66
  Public Class CConvertDevice

#Region "デバイス情報"
    ''' <summary>
    ''' デバイス情報の作成
    ''' </summary>
    ''' <param name="_Device">デバイスクラス</param>
    ''' <returns>CDevice</returns>
    ''' <remarks></remarks>
    Public Shared Function DevicetoV66(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV51.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV66.CDevice

      'デバイス情報の作成
      Dim DeviceV66 As New DRADEVIO.bt.psa.v4.DataObjectV66.CDevice
      ' Only these six identifying fields are copied; any other member of the new V66 device keeps
      ' the value it had after construction.
      With DeviceV66
        .FWVersion = _Device.FWVersion
        .HostAddress = _Device.HostAddress
        .MacAddress = _Device.MacAddress
        .ModelName = _Device.ModelName
        .SysName = _Device.SysName
        .SysObjectId = _Device.SysObjectId
      End With

      Return DeviceV66

    End Function
#End Region

#Region "デバイスデータ作成"
    ''' <summary>
    ''' デバイスデータの作成
    ''' </summary>
    ''' <param name="_DeviceData">デバイスデータクラス</param>
    ''' <returns>CDeviceDataV66クラス</returns>
    ''' <remarks></remarks>
    Public Shared Function DataDatatoV66(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV51.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.CDeviceData

      Dim DeviceDataV66 As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.CDeviceData
      'アドレス帳
      DeviceDataV66.Address = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.CAddress
      ' The address book object exists even when the source has none, so callers get an empty
      ' CAddress rather than Nothing; each of its three collections is converted only if the
      ' source holds it.
      If _DeviceData.Address IsNot Nothing Then
        If _DeviceData.Address.AbbrCollection IsNot Nothing Then
          DeviceDataV66.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V51toV66.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
        End If

        If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
          DeviceDataV66.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V51toV66.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
        End If

        If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
          DeviceDataV66.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V51toV66.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
        End If

      End If

      '認証設定、ユーザー情報、トラック情報
      If _DeviceData.Authentication IsNot Nothing Then
        ' Authentication is created only when the source has it. Inside it, AuthSetting is
        ' converted without a null check and with Nothing as the destination, so
        ' CAuthSetting.ConvertItem builds a new setting object each time and needs a non-null
        ' source AuthSetting.
        DeviceDataV66.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.CAuthentication

        '認証設定
        DeviceDataV66.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V51toV66.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

        'ユーザー情報
        If _DeviceData.Authentication.UserCollection IsNot Nothing Then
          ' The user and track collections are converted only when present, and each converter
          ' decides how to apply the monochrome flag.
          DeviceDataV66.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V51toV66.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption, IsMonochrome)
        End If

        'トラック情報
        If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
          DeviceDataV66.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V51toV66.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
        End If

      End If

      Return DeviceDataV66
    End Function
#End Region


  End Class
End Namespace
