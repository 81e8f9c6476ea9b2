' Converts a V5211 device and its data into V401 objects. DeviceToV401 copies the identifying
' fields. DataDataToV401 rebuilds the address and authentication data by passing each non-null
' part to its converter class in the Address and UserAuth namespaces. The application option
' passed in decides how user-selected tracking is mapped, and it is also handed on to the
' user-collection conversion.
Namespace v5211toV401
Public Class CConvertDevice


    ''' <summary>
    ''' Only these six identity fields are carried over. Every other V401 device member keeps the
    ''' value its constructor gives it.
    ''' </summary>
    Public Shared Function DeviceToV401(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV5211.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV401.CDevice

        Dim Device As New DRADEVIO.bt.psa.v4.DataObjectV401.CDevice()
        Device.FWVersion = _Device.FWVersion
        Device.HostAddress = _Device.HostAddress
        Device.MacAddress = _Device.MacAddress
        Device.ModelName = _Device.ModelName
        Device.SysName = _Device.SysName
        Device.SysObjectId = _Device.SysObjectId

        Return Device
    End Function

    Public Shared Function DataDataToV401(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.CDeviceData

        Dim DeviceData As New DRADEVIO.bt.psa.v4.DataObjectV401.Device.CDeviceData()

        ' The V401 address is created even when the source has no address, so the result always
        ' has a non-null Address. Any sub-collection whose source is Nothing keeps the value the
        ' constructor set.
        DeviceData.Address = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.CAddress()

        If (_DeviceData.Address IsNot Nothing) Then
            If Not (_DeviceData.Address.AbbrCollection Is Nothing) Then
                DeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If
            If Not (_DeviceData.Address.GroupAbbrCollection Is Nothing) Then
                DeviceData.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            'Program

            If Not (_DeviceData.Address.ProgramKeyCollection Is Nothing) Then
                DeviceData.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If

        ' Unlike Address, Authentication is created only when the source has one; otherwise it
        ' stays at its constructor value.
        If Not (_DeviceData.Authentication Is Nothing) Then
            DeviceData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.CAuthentication()
            Dim blnTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect
            ' Passing Nothing as dest makes ConvertItem allocate a new setting. blnTrack decides
            ' whether a UserSelect track type becomes None or OnWithUserAuthentication.
            DeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, blnTrack)

            If Not (_DeviceData.Authentication.UserCollection Is Nothing) Then
                DeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If
            If Not (_DeviceData.Authentication.TrackCollection Is Nothing) Then
                DeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If
        End If

        Return DeviceData
    End Function

End Class
End Namespace
