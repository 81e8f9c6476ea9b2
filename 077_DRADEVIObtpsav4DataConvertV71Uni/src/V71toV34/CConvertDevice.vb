' Builds V34 device objects from their V71 counterparts. DeviceToV34 copies the device identity
' fields. DataDataToV34 assembles the address book and authentication data by handing each
' collection to its own converter, and it passes the application options down for the
' user-selected tracking decision.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device

Namespace V71toV34
    ''' <summary>
    ''' Turns the top-level V71 device objects into their V34 counterparts.
    ''' </summary>
    Public Class CConvertDevice

        ''' <summary>
        ''' Always returns a new V34 device; only the six identity fields are copied, and everything
        ''' else keeps the V34 defaults.
        ''' </summary>
        Public Shared Function DeviceToV34(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV71.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV34.CDevice
            Dim objDeviceV34 As New DRADEVIO.bt.psa.v4.DataObjectV34.CDevice

            objDeviceV34.FWVersion = _Device.FWVersion
            objDeviceV34.HostAddress = _Device.HostAddress
            objDeviceV34.MacAddress = _Device.MacAddress
            objDeviceV34.ModelName = _Device.ModelName
            objDeviceV34.SysName = _Device.SysName
            objDeviceV34.SysObjectId = _Device.SysObjectId

            Return objDeviceV34
        End Function

        Public Shared Function DataDataToV34(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV71.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceData
            Dim objDeviceDataV34 As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceData
            Dim bIsNeedTrack As Boolean

            With objDeviceDataV34
                ' An Address object is created even when the source has none, so the result always
                ' carries one; each collection is converted only when its source collection is
                ' present, and otherwise stays as the new object's default.
                .Address = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.CAddress
                If Not _DeviceData.Address Is Nothing Then
                    If Not _DeviceData.Address.AbbrCollection Is Nothing Then .Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV34.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                    If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then .Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV34.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                    If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then .Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV34.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
                ' Authentication is left unset on the result when the source has none.
                If Not _DeviceData.Authentication Is Nothing Then
                    .Authentication = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.CAuthentication
                    ' This flag decides how CAuthSetting.ConvertItem resolves a track type of
                    ' UserSelect: True maps it to OnWithUserAuthentication, and False maps it to
                    ' None.
                    bIsNeedTrack = CBool(_AppOption.BulkFunctionConvertUserSelect)
                    ' Nothing is passed as the destination, so a new V34 authentication setting is
                    ' always built.
                    .Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV34.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bIsNeedTrack)
                    If Not _DeviceData.Authentication.UserCollection Is Nothing Then .Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV34.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                    If Not _DeviceData.Authentication.TrackCollection Is Nothing Then .Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV34.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End With

            Return objDeviceDataV34
        End Function

    End Class
End Namespace
