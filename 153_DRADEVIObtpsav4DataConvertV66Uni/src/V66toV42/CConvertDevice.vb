' Builds the top-level V42 device objects from their V66 counterparts. DeviceToV42 copies only the
' device's identifying fields. DataDataToV42 assembles the device data by handing each
' address-book collection and each authentication part to its matching converter class, and skips
' any part the V66 data lacks.
Option Strict Off
Option Explicit On
Imports System.Text
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV42
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV42.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV42.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV42.Job

Namespace V66toV42
Public Class CConvertDevice

#Region "DeviceToV42"
    ''' <summary>
    ''' Convert device in V66 to V42
    ''' </summary>
    ''' <param name="_Device">Device to be convert to V42</param>
    ''' <returns>CDevice in V42</returns>
    ''' <remarks></remarks>
    Public Shared Function DeviceToV42(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV66.CDevice) As DataObjectV42.CDevice
        ' Only these six identification properties are carried over; everything else on the V42
        ' device keeps its constructor default.
        Dim objDevice As New DataObjectV42.CDevice
        objDevice.FWVersion = _Device.FWVersion
        objDevice.HostAddress = _Device.HostAddress
        objDevice.MacAddress = _Device.MacAddress
        objDevice.ModelName = _Device.ModelName
        objDevice.SysName = _Device.SysName
        objDevice.SysObjectId = _Device.SysObjectId

        Return objDevice
    End Function
#End Region

#Region "Parameter"
    ''' <summary>
    ''' Convert Data.CDeviceData object
    ''' </summary>
    ''' <param name="_DeviceData">Data.CDeviceData object</param>
    ''' <param name="_AppOption">Option</param>
    ''' <returns>DataObjectV42.Data.CDeviceData</returns>
    ''' <remarks></remarks>
    Public Shared Function DataDataToV42(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV66.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV42.Device.CDeviceData

        Dim v42Data As New DataObjectV42.Device.CDeviceData
        ' Address is created unconditionally, so the result always has a non-Nothing Address. When
        ' the V66 data has no Address, or its collections are Nothing, the V42 collections stay at
        ' their defaults.
        v42Data.Address = New DataObjectV42.Device.CAddress
        If Not _DeviceData.Address Is Nothing Then
            If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                v42Data.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                v42Data.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                v42Data.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        ' Unlike Address, Authentication is created only when the source has one. Otherwise it
        ' keeps whatever the V42 CDeviceData constructor sets, and _AppOption is never read.
        If Not _DeviceData.Authentication Is Nothing Then
            v42Data.Authentication = New DataObjectV42.Device.CAuthentication

            Dim bConvertUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect

            ' Passing Nothing makes ConvertItem build a new V42 setting. bConvertUserSelect
            ' decides whether a V66 "UserSelect" track type becomes "OnWithUserAuthentication" or
            ' "None". The source AuthSetting itself is not checked for Nothing here.
            v42Data.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, bConvertUserSelect)

            If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                v42Data.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If

            If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                v42Data.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If
        End If

        Return v42Data
    End Function
#End Region

End Class
End Namespace
