' Builds the V611 device objects from their V52 counterparts. DevicetoV611 copies the identifying
' fields of a device. DataDatatoV611 assembles the address book and authentication data by handing
' each part to the matching converter class in the V52toV611 namespaces, then attaches the results
' to a new V611 device data object.
Option Strict Off
Option Explicit On

Namespace V52toV611
Public Class CConvertDevice

#Region "デバイス関連"
    ''' -----------------------------------------------------------------------------
    ''' Project	 : DataConvertV611
    ''' Class	 : V52toV611.CConvertDevice
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Deviceを作成する
    ''' </summary>
    ''' <param name="_Device"></param>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Shared Function DevicetoV611(ByVal _Device As DataObjectV52.CDevice) As DataObjectV611.CDevice
        ' Only these six identifying fields are carried over. Every other property of the new V611
        ' device keeps the value its constructor gives it.
        Dim V611Device As New DataObjectV611.CDevice

        V611Device.FWVersion = _Device.FWVersion
        V611Device.HostAddress = _Device.HostAddress
        V611Device.MacAddress = _Device.MacAddress
        V611Device.ModelName = _Device.ModelName
        V611Device.SysName = _Device.SysName
        V611Device.SysObjectId = _Device.SysObjectId

        Return V611Device
    End Function


    ''' -----------------------------------------------------------------------------
    ''' Project	 : DataConvertV611
    ''' Class	 : V52toV611.CConvertDevice
    ''' 
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' DeviceDataを作成する
    ''' </summary>
    ''' <param name="_DeviceData"></param>
    ''' <param name="_AppOption"></param>
    ''' <param name="IsMonochrome"></param>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Shared Function DataDatatoV611(ByVal _DeviceData As DataObjectV52.Device.CDeviceData, ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV611.Device.CDeviceData
        Dim V611DeviceData As New DataObjectV611.Device.CDeviceData

        ' The Address container is always created, even when the source has none. Each
        ' sub-collection is converted only when it is present in the source, so a missing one
        ' leaves the new container's default in place.
        V611DeviceData.Address = New DataObjectV611.Device.CAddress
        If Not _DeviceData.Address Is Nothing Then

            If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                V611DeviceData.Address.AbbrCollection = V52toV611.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                V611DeviceData.Address.GroupAbbrCollection = V52toV611.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                V611DeviceData.Address.ProgramKeyCollection = V52toV611.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If

        End If

        ' Authentication is created only when the source has one; otherwise it stays as the new
        ' CDeviceData left it. AuthSetting itself is converted without a null check, so a source
        ' Authentication must carry one.
        If Not _DeviceData.Authentication Is Nothing Then
            V611DeviceData.Authentication = New DataObjectV611.Device.CAuthentication
            Dim IsNeedTrack As Boolean

            ' This option decides how CAuthSetting.ConvertItem maps a V52 track type of
            ' UserSelect: True turns it into OnWithUserAuthentication, False into None. _AppOption
            ' is read only in this branch, so it must be non-Nothing whenever the source has
            ' authentication data.
            IsNeedTrack = _AppOption.BulkFunctionConvertUserSelect

            ' Nothing is passed as the destination, so the converter creates a fresh V611 setting.
            V611DeviceData.Authentication.AuthSetting = V52toV611.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, IsNeedTrack)
            If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                V611DeviceData.Authentication.UserCollection = V52toV611.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
            End If
            If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                V611DeviceData.Authentication.TrackCollection = V52toV611.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
            End If
        End If

        Return V611DeviceData

    End Function

#End Region

End Class
End Namespace
