' Builds V5211 device objects from V52 ones. DeviceTov5211 carries the identity fields of the
' device itself. DataDataTov5211 walks the device data tree, passes each address and
' authentication branch that is present to the converter for that part, and assembles the results
' into a new object. Branches missing from the source are skipped rather than created empty,
' except the address holder, which the result always has.
Namespace V52tov5211
    Public Class CConvertDevice

        '******************************************************************************
        '   [METHOD NAME]   DeviceTov5211
        '   [DESCRIPTION]   変換
        '******************************************************************************
        Public Overloads Shared Function DeviceTov5211(ByVal _Device As DataObjectV52.CDevice) As DataObjectV5211.CDevice

            ' Only these six identity fields reach the new device, and nothing else on the V52
            ' object is read.
            Dim Device As New DataObjectV5211.CDevice
            Device.FWVersion = _Device.FWVersion
            Device.HostAddress = _Device.HostAddress
            Device.MacAddress = _Device.MacAddress
            Device.ModelName = _Device.ModelName
            Device.SysName = _Device.SysName
            Device.SysObjectId = _Device.SysObjectId
            Return Device

        End Function
        '******************************************************************************
        '   [METHOD NAME]   DataDataTov5211
        '   [DESCRIPTION]   変換
        '******************************************************************************
        Public Overloads Shared Function DataDataTov5211(ByVal _DeviceData As DataObjectV52.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV5211.Device.CDeviceData

            Dim DeviceData As New DataObjectV5211.Device.CDeviceData
            ' The address holder is created even when the source has no address data, so the
            ' result's Address is never Nothing. Sub-collections absent in the source stay as the
            ' new holder sets them.
            DeviceData.Address = New DataObjectV5211.Device.CAddress
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    DeviceData.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V52tov5211.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    DeviceData.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V52tov5211.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    DeviceData.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V52tov5211.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If
            ' Authentication is built only when the source has it. Otherwise the result keeps
            ' whatever the new CDeviceData sets, and _AppOption is never read, so it may be
            ' Nothing only in that case.
            If _DeviceData.Authentication IsNot Nothing Then
                DeviceData.Authentication = New DataObjectV5211.Device.CAuthentication

                ' This option decides how a "UserSelect" track type is resolved:
                ' CAuthSetting.ConvertItem turns it into "OnWithUserAuthentication" when True and
                ' "None" when False.
                Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
                ' Passing Nothing as the target makes ConvertItem create a new setting object.
                DeviceData.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V52tov5211.UserAuth.CAuthSetting.ConvertItem( _
                                                        _DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    DeviceData.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V52tov5211.UserAuth.CUser.CreateCollection( _
                                                               _DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If
                ' IsMonochrome reaches the track setting conversion. There, on monochrome targets,
                ' a "BlackOnly" copy or print limit becomes "All".
                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    DeviceData.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V52tov5211.UserAuth.CTrack.CreateCollection( _
                                                                _DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If
            Return DeviceData

        End Function
    End Class
End Namespace
