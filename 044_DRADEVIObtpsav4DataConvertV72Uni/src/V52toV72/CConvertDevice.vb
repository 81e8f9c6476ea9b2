' Provides the entry points that convert a V52 device and its device data into V72 objects.
' DevicetoV72 copies the device's identity fields into a new object. DataDatatoV72 builds the
' address and authentication sections by delegating to CAbbr, CGroupAbbr, CProgramKey,
' CAuthSetting, CUser and CTrack. It passes the application option and the monochrome flag down to
' the user and track converters. Source sections or collections that are Nothing are skipped, so
' the matching V72 parts keep their defaults.
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V52toV72.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V52toV72.Address

Namespace V52toV72
    Public Class CConvertDevice

        ''' <summary>
        ''' Always returns a new object holding only the six identity fields copied below.
        ''' </summary>
        Public Shared Function DevicetoV72(ByVal _Device As DataObjectV52.CDevice) As DataObjectV72.CDevice
            Dim objRtnDevice As New DataObjectV72.CDevice()
            With objRtnDevice
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With
            Return objRtnDevice
        End Function

        Public Shared Function DataDatatoV72(ByVal _DeviceData As DataObjectV52.Device.CDeviceData, _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.CDeviceData
            Dim objRtnDeviceData As New DataObjectV72.Device.CDeviceData()
            With objRtnDeviceData
                ' Address
                .Address = New DataObjectV72.Device.CAddress()
                ' The Address container is always created, even when the source has none; each of
                ' its three collections is converted only when present in the source.
                If (Not (_DeviceData.Address) Is Nothing) Then
                    If (Not (_DeviceData.Address.AbbrCollection) Is Nothing) Then
                        .Address.AbbrCollection = CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    End If
                    If (Not (_DeviceData.Address.GroupAbbrCollection) Is Nothing) Then
                        .Address.GroupAbbrCollection = CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    End If
                    If (Not (_DeviceData.Address.ProgramKeyCollection) Is Nothing) Then
                        .Address.ProgramKeyCollection = CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                    End If
                End If

                ' Authentication 
                If (Not (_DeviceData.Authentication) Is Nothing) Then
                    ' Authentication is created only when the source has it; otherwise it stays as
                    ' the new CDeviceData left it.
                    .Authentication = New DataObjectV72.Device.CAuthentication
                    ' This user choice becomes IsNeedTrack in CAuthSetting.ConvertItem, where it
                    ' decides what a "UserSelect" track type turns into.
                    Dim blfunconvert As Boolean = _AppOption.BulkFunctionConvertUserSelect
                    ' Passing Nothing as dest makes ConvertItem create a fresh setting.
                    ' AuthSetting itself is not checked for Nothing before use.
                    .Authentication.AuthSetting = CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, blfunconvert)
                    If (Not (_DeviceData.Authentication.UserCollection) Is Nothing) Then
                        .Authentication.UserCollection = CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                    End If
                    If (Not (_DeviceData.Authentication.TrackCollection) Is Nothing) Then
                        .Authentication.TrackCollection = CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                    End If
                End If
            End With
            Return objRtnDeviceData
        End Function
    End Class
End Namespace
