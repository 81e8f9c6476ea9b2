' Builds fresh device objects from a source device. DeviceTov5211 copies six identity fields, and
' DataDataTov5211 assembles address-book and user-authentication data by handing each
' sub-collection to the matching converter class. Sections missing in the source are skipped
' rather than created, except the address container, which is always present in the result. The
' application option's bulk-function flag decides how the authentication converter treats a
' UserSelect track type.
Imports DRADEVIO.BT.PSA.v4.DataObjectV5211
Namespace V52toV401

''' <summary>
''' End-User.txt対応により、v52以降と以下で構造が変わった
''' </summary>
''' <remarks></remarks>
Public Class CConvertDevice

    ''' <summary>
    ''' DeviceをDeviceWはv52用に変換する
    ''' </summary>
    ''' <param name="_Device"></param>
    ''' <returns>変換された情報</returns>
    ''' <remarks></remarks>
    Public Shared Function DeviceTov5211(ByVal _Device As DataObjectV5211.CDevice) As DataObjectV5211.CDevice
        ' Only the six listed fields are copied. Any other member of the result keeps its
        ' constructor default.
        Dim _rtn As New DataObjectV5211.CDevice
        _rtn.FWVersion = _Device.FWVersion
        _rtn.HostAddress = _Device.HostAddress
        _rtn.MacAddress = _Device.MacAddress
        _rtn.ModelName = _Device.ModelName
        _rtn.SysName = _Device.SysName
        _rtn.SysObjectId = _Device.SysObjectId
        Return _rtn
    End Function

    ''' <summary>
    ''' v5.12より古いバージョンから変換する
    ''' </summary>
    ''' <param name="_DeviceData"></param>
    ''' <param name="_AppOption"></param>
    ''' <returns></returns>
    ''' <remarks>ver4.0から4.1かつBulk機能への変換を前提</remarks>
    Public Shared Function DataDataTov5211(ByVal _DeviceData As DataObjectV5211.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV5211.Device.CDeviceData
        Dim _rtn As New DataObjectV5211.Device.CDeviceData
        ' This is created before the null check, so the result always has an address object even
        ' when the source has none. Its collections stay unset for any source collection that is
        ' Nothing.
        _rtn.Address = New DataObjectV5211.Device.CAddress

        If Not (_DeviceData.Address Is Nothing) Then
            If Not (_DeviceData.Address.AbbrCollection Is Nothing) Then
                _rtn.Address.AbbrCollection = DataConvertv5211.UnityToUnity.V52toV401.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If Not (_DeviceData.Address.GroupAbbrCollection Is Nothing) Then
                _rtn.Address.GroupAbbrCollection = DataConvertv5211.UnityToUnity.V52toV401.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If Not (_DeviceData.Address.ProgramKeyCollection Is Nothing) Then
                _rtn.Address.ProgramKeyCollection = DataConvertv5211.UnityToUnity.V52toV401.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        If Not (_DeviceData.Authentication Is Nothing) Then
            ' The authentication container is only created when the source has one. Otherwise the
            ' result's Authentication stays as the constructor left it.
            _rtn.Authentication = New DataObjectV5211.Device.CAuthentication
            ' Passing Nothing as dest makes ConvertItem create a new setting object.
            ' BulkFunctionConvertUserSelect becomes IsNeedTrack, so True maps a UserSelect track
            ' type to OnWithUserAuthentication and False maps it to None.
            _rtn.Authentication.AuthSetting = DataConvertv5211.UnityToUnity.V52toV401.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, _AppOption.BulkFunctionConvertUserSelect)
            If Not (_DeviceData.Authentication.UserCollection Is Nothing) Then
                _rtn.Authentication.UserCollection = v4.DataConvertv5211.UnityToUnity.V52toV401.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If
            If Not (_DeviceData.Authentication.TrackCollection Is Nothing) Then
                _rtn.Authentication.TrackCollection = v4.DataConvertv5211.UnityToUnity.V52toV401.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If
        End If
        Return _rtn
    End Function

End Class
End Namespace
