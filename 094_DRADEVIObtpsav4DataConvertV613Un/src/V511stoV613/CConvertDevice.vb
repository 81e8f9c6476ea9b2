' Builds V613 device objects from V511s ones. DevicetoV613 copies the device identity fields into
' a new object. DataDatatoV613 builds new device data by handing the address collections and the
' authentication block to the Address and UserAuth converters. It passes the app option only to
' user conversion and the monochrome flag only to track conversion.
Namespace V511stoV613
    Public Class CConvertDevice

        ''' <summary>
        ''' UnityからV4
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV613(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV511s.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV613.CDevice
            ' The result is always a new object, and only these six identity fields are set from
            ' the source.
            Dim NewDevice As New DRADEVIO.bt.psa.v4.DataObjectV613.CDevice
            With NewDevice
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return NewDevice
        End Function
        ''' <summary>
        ''' DeviceDataをV4に変換
        ''' </summary>
        ''' <param name="_DeviceData"></param>
        ''' <param name="oAppOption"></param>
        ''' <param name="IsMonochrome"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV613(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.CDeviceData
            Dim v4DeviceData As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.CDeviceData

            ' Address is always created, even when the source has none, so the result always has a
            ' non-null Address. Each collection is converted only when it is present in the
            ' source; otherwise it stays as the new CAddress leaves it.
            v4DeviceData.Address = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.CAddress
            If Not _DeviceData.Address Is Nothing Then
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then v4DeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then v4DeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then v4DeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
            ' When the source has no Authentication, the result's Authentication is left as the
            ' new CDeviceData leaves it, and the address part above is still returned.
            If Not _DeviceData.Authentication Is Nothing Then
                v4DeviceData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.CAuthentication
                With v4DeviceData.Authentication
                    ' oSet starts as Nothing, so CAuthSetting.ConvertItem creates a fresh V613
                    ' setting instead of updating an existing one.
                    Dim oSet As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting = Nothing
                    .AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, oSet)
                    If Not _DeviceData.Authentication.UserCollection Is Nothing Then .UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                    If Not _DeviceData.Authentication.TrackCollection Is Nothing Then .TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End With
            End If

            Return v4DeviceData
        End Function

    End Class
End Namespace
