' Converts device identity and device data into V611 objects. DevicetoV611 copies six identifying
' fields of a device into a new instance. DataDatatoV611 rebuilds the address book and
' authentication parts of 66s device data by calling the per-item converters in the Address and
' UserAuth namespaces, passing on the application options and the monochrome flag they take.
Imports KBaseCommon = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports KBaseV611 = DRADEVIO.bt.psa.v4.DataObjectV611
Imports KBaseV66s = DRADEVIO.bt.psa.v4.DataObjectV66s
Imports KBase66s = DRADEVIO.bt.psa.v4.DataObjectV66s
Namespace V66stoV611

Public Class CConvertDevice

    ''' <summary>
    ''' The input is already a V611 device. Only the six fields below are carried over, and every
    ''' other member of the result keeps the value a new CDevice starts with.
    ''' </summary>
    Public Shared Function DevicetoV611(ByVal _Device As KBaseV611.CDevice) _
          As KBaseV611.CDevice
        Dim Device611 As New KBaseV611.CDevice

        With Device611
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId

        End With

        Return Device611

    End Function

    'カスタマイズ項目は、呼び出し元で設定する。

    Public Shared Function DataDatatoV611(ByVal _DeviceData As KBaseV66s.Device.CDeviceData,
                                          ByVal _AppOption As KBaseCommon.CAppOption,
                                          ByVal IsMonochrome As Boolean
                                 ) As KBaseV611.Device.CDeviceData

        Dim DeviceData611 As New KBaseV611.Device.CDeviceData

        With DeviceData611
            ' Address is created even when the source has none, so the result always holds an
            ' address object. Each collection is converted only when the source one is present.
            .Address = New KBaseV611.Device.CAddress
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    .Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    .Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    .Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Authentication is built only when the source has it. AuthSetting is passed on
            ' without a null check and with a Nothing destination, so ConvertItem creates a fresh
            ' setting and needs the source setting to be present.
            If _DeviceData.Authentication IsNot Nothing Then
                .Authentication = New KBaseV611.Device.CAuthentication
                ' This option decides how a UserSelect track type is resolved in
                ' CAuthSetting.ConvertItem.
                Dim isNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                .Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, isNeedTrack)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    .Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    .Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

        End With

        Return DeviceData611


    End Function


End Class

End Namespace
