' Converts top-level V55 device records into their V401 counterparts. DeviceToV401 copies the
' identity fields. DataDataToV401 assembles the address and authentication parts by handing each
' collection to its own converter class, and it passes an application option through to decide how
' a user-selected track type is carried over.
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports v4_Dev = DRADEVIO.bt.psa.v4.DataObjectV55
Imports v401_Dev = DRADEVIO.bt.psa.v4.DataObjectV401

Namespace V55toV401
Public Class CConvertDevice
    ''' <summary>
    ''' Returns a new object with only the six identity fields below copied.
    ''' </summary>
    Public Shared Function DeviceToV401(ByVal _Device As DataObjectV55.CDevice) As DataObjectV401.CDevice
        Dim O As New DataObjectV401.CDevice

        O.FWVersion = _Device.FWVersion
        O.HostAddress = _Device.HostAddress
        O.MacAddress = _Device.MacAddress
        O.ModelName = _Device.ModelName
        O.SysName = _Device.SysName
        O.SysObjectId = _Device.SysObjectId

        Return O
    End Function

    ''' <summary>
    ''' DeviceData Unity->v401
    ''' </summary>
    ''' <param name="_DeviceData">DeviceData v5.5</param>
    ''' <param name="_AppOption">Appoption</param>
    ''' <returns>Deviceobject in v4.0.1.Darwin</returns>
    Public Shared Function DataDataToV401(ByVal _DeviceData As DataObjectV55.Device.CDeviceData, _
                                          ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                       As DataObjectV401.Device.CDeviceData
        Dim O As New DataObjectV401.Device.CDeviceData
        Dim ret As DataObjectV401.Device.UserAuth.CAuthSetting

        ' The V401 address container is always created, even when the source has none, so callers
        ' get an empty container rather than Nothing. Each sub-collection is converted only when
        ' it is present in the source.
        O.Address = New DataObjectV401.Device.CAddress()
        If _DeviceData.Address IsNot Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then _
                O.Address.AbbrCollection = V55toV401.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then _
                O.Address.GroupAbbrCollection = V55toV401.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then _
                O.Address.ProgramKeyCollection = V55toV401.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
        End If

        ' Unlike Address, Authentication stays Nothing in the result when the source has none.
        If _DeviceData.Authentication IsNot Nothing Then
            O.Authentication = New DataObjectV401.Device.CAuthentication()
            ' This flag reaches CAuthSetting.ConvertItem, where a source track type of
            ' "UserSelect" becomes "OnWithUserAuthentication" when True and "None" when False.
            Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
            ' ret has not been assigned before this call, so ConvertItem receives Nothing and
            ' builds a fresh settings object.
            O.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, ret, _
                                                                             IsNeedTrack)

            If _DeviceData.Authentication.UserCollection IsNot Nothing Then _
                O.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)

            If _DeviceData.Authentication.TrackCollection IsNot Nothing Then _
                O.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
        End If

        Return O
    End Function
End Class
End Namespace
