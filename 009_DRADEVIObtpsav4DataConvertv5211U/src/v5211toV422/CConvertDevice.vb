' Converts a V5211 device and its stored data into V422 objects. DeviceToV422 copies the device's
' identity fields into a new object. DataDataToV422 builds a new data object whose address and
' authentication parts are filled by handing each source collection to a per-type converter. Parts
' missing in the source are skipped rather than converted, except the address container, which is
' always created. The application option decides how a user-selected track mode is mapped and is
' also passed on to user conversion.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211
Imports DRADEVIO.bt.psa.v4.DataObjectV422

Namespace v5211toV422
''' <remarks>
''' 2013.05.20 First edition
''' </remarks>
Public Class CConvertDevice
    ''' <summary>
    ''' ver4.22βにする
    ''' </summary>
    ''' <param name="_Device"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DeviceToV422(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV5211.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV422.CDevice

        ' Only the six identity fields below are carried over; anything else on the new device
        ' keeps its constructor value.
        Dim _NewDevice As New DRADEVIO.bt.psa.v4.DataObjectV422.CDevice

        With _NewDevice
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With
        Return _NewDevice
    End Function

    ''' <summary>
    ''' ver4.22β変換
    ''' </summary>
    ''' <param name="_DeviceData">変換元</param>
    ''' <param name="_AppOption"></param>
    ''' <returns>変換後</returns>
    ''' <remarks></remarks>
    Public Shared Function DataDataToV422(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CDeviceData, _
                                          ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                          As DRADEVIO.bt.psa.v4.DataObjectV422.Device.CDeviceData

        Dim _NewDeviceData As New DRADEVIO.bt.psa.v4.DataObjectV422.Device.CDeviceData

        '  Address
        '----- Add start  2011.06.24
        _NewDeviceData.Address = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.CAddress

        ' The address container was created above regardless, so a source with no Address still
        ' gives a non-null, empty Address. Each collection is converted only if present, and the
        ' others stay at their constructor value.
        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                _NewDeviceData.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV422.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                _NewDeviceData.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV422.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            '----- Edit end    2011.06.24
            ' Program Key
            '----- Edit start  2011.06.24
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                _NewDeviceData.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV422.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
            '----- Edit end    2011.06.24
        End If

        ' Authentication'
        If _DeviceData.Authentication IsNot Nothing Then
            ' Authentication is created only when the source has one; otherwise the new data keeps
            ' whatever its constructor gave it.
            _NewDeviceData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.CAuthentication


            'AuthSetting
            Dim isNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
            ' AuthSetting is converted without a null check and with Nothing as dest, so
            ' ConvertItem always creates a fresh setting. The flag read from _AppOption decides
            ' whether a UserSelect track type becomes OnWithUserAuthentication or None, so
            ' _AppOption must be non-null whenever Authentication is present.
            _NewDeviceData.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV422.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, isNeedTrack)

            ' UserCollection
            If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                ' The option object is passed on to the user converter as well.
                _NewDeviceData.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV422.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If

            'TrackCollection
            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then

                _NewDeviceData.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV422.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If
        End If
        '変換したデータを返す
        Return _NewDeviceData
    End Function

End Class
End Namespace
