' Builds the V67 device objects from their V611 forms. DevicetoV67 copies the device identity
' fields. DataDatatoV67 assembles the device data by handing the address and authentication parts
' to the per-area converters in the Address and UserAuth namespaces. It also passes along the
' application options and the monochrome flag that those converters use.
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV67.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV67.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V611toV67.Address

Namespace V611toV67
Public Class CConvertDevice

    ''' <summary>
    ''' Devices V61 to V67
    ''' </summary>
    Public Shared Function DevicetoV67(ByVal _Device As DataObjectV611.CDevice) As DataObjectV67.CDevice

        ' A fresh V67 device is always returned; only the six identity fields below are copied
        ' from the source.
        Dim objDataObjectV67 As New DataObjectV67.CDevice

        objDataObjectV67.FWVersion = _Device.FWVersion
        objDataObjectV67.HostAddress = _Device.HostAddress
        objDataObjectV67.MacAddress = _Device.MacAddress
        objDataObjectV67.ModelName = _Device.ModelName
        objDataObjectV67.SysName = _Device.SysName 'V56
        objDataObjectV67.SysObjectId = _Device.SysObjectId 'V35

        Return objDataObjectV67

    End Function

    ''' <summary>
    ''' Data V61 to V67
    ''' </summary>
    Public Shared Function DataDatatoV67(ByVal _DeviceData As DataObjectV611.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV67.Device.CDeviceData

        Dim objDataObjectV67 As New DataObjectV67.Device.CDeviceData

        '-----------------------------------------------------------------------------------------
        ' Address
        '-----------------------------------------------------------------------------------------

        objDataObjectV67.Address = New DataObjectV67.Device.CAddress
        ' The V67 Address object is created even when the source has none, so the result always
        ' carries an address container. Each of the three collections is converted only when its
        ' source collection exists; otherwise it stays as the new CAddress holds it.
        If Not _DeviceData.Address Is Nothing Then
            'Abbr
            If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                objDataObjectV67.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            'GroupAbbr
            If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                objDataObjectV67.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            'ProgramKey
            If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                objDataObjectV67.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        '-----------------------------------------------------------------------------------------
        ' Authentication
        '-----------------------------------------------------------------------------------------
        If Not _DeviceData.Authentication Is Nothing Then
            ' Authentication is created only when the source has one; otherwise the result keeps
            ' whatever the new CDeviceData holds there.
            objDataObjectV67.Authentication = New DataObjectV67.Device.CAuthentication

            ' Auth Setting
            Dim convertUserSelect As Boolean = _AppOption.BulkFunctionConvertUserSelect
            ' Passing Nothing as dest makes ConvertItem create a new V67 setting. The
            ' BulkFunctionConvertUserSelect option becomes its IsNeedTrack argument, which decides
            ' how a UserSelect track type is mapped.
            objDataObjectV67.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, convertUserSelect)

            ' User
            If Not (_DeviceData.Authentication.UserCollection Is Nothing) Then
                objDataObjectV67.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If

            ' Track
            If Not (_DeviceData.Authentication.TrackCollection Is Nothing) Then
                ' IsMonochrome is used only here, for the track conversion.
                objDataObjectV67.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
            End If

        End If

        Return objDataObjectV67


    End Function


End Class
End Namespace
