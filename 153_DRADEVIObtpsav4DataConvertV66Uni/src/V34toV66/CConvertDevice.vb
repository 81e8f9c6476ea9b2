' Converts device objects from the V34 data model into new V66 objects. DevicetoV66 copies a
' device's identity properties. DataDatatoV66 builds device data by passing the address-book and
' authentication parts to the per-section converters, and only the user conversion receives the
' application options.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Namespace V34toV66
    Public Class CConvertDevice

        Public Shared Function DevicetoV66(ByVal _Device As DataObjectV34.CDevice) As DataObjectV66.CDevice
            ' A new V66 object is always returned, with the six identity properties copied one to
            ' one; _Device must not be Nothing.
            Dim newObjDevice As New DataObjectV66.CDevice
            newObjDevice.FWVersion = _Device.FWVersion
            newObjDevice.HostAddress = _Device.HostAddress
            newObjDevice.MacAddress = _Device.MacAddress
            newObjDevice.ModelName = _Device.ModelName
            newObjDevice.SysName = _Device.SysName
            newObjDevice.SysObjectId = _Device.SysObjectId

            Return newObjDevice
        End Function
        Public Shared Function DataDatatoV66(ByVal source As DataObjectV34.Device.CDeviceData, ByVal oAppOption As AppOption.CAppOption) As DataObjectV66.Device.CDeviceData
            Dim udtDest As New DataObjectV66.Device.CDeviceData()
            ' Address is created even when the source has none, so the result always carries an
            ' address object. Its abbreviation collection is filled only when both source.Address
            ' and its collection exist.
            udtDest.Address = New DataObjectV66.Device.CAddress()

            If (Not source.Address Is Nothing AndAlso Not source.Address.AbbrCollection Is Nothing) Then
                udtDest.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            If (Not source.Authentication Is Nothing) Then
                udtDest.Authentication = New DataObjectV66.Device.CAuthentication()
                ' Passing Nothing as dest makes ConvertItem create and return a new setting
                ' object, which becomes AuthSetting.
                udtDest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If (Not source.Authentication.UserCollection Is Nothing) Then
                    udtDest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If (Not source.Authentication.TrackCollection Is Nothing) Then
                    udtDest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If
            Return udtDest
        End Function

    End Class
End Namespace
