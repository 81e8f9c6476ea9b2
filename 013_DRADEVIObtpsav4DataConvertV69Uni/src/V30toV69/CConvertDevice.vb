' Builds V69 device objects from their V30 counterparts. DevicetoV69 copies a device's
' identification fields. DataDatatoV69 assembles the device data: it always creates an address
' holder, and for authentication it hands the auth setting to CAuthSetting.ConvertItem and the
' user and track collections to their UserAuth converters, passing the app option to the user
' conversion and the monochrome flag to the auth setting.
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV69.Common.CCommon
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV69.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4


Namespace V30toV69
    Public Class CConvertDevice

        ''' <summary>
        ''' Copies six fields one-to-one into a new V69 device; a Nothing argument raises a
        ''' NullReferenceException on the first read.
        ''' </summary>
        Public Shared Function DevicetoV69(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV69.CDevice
            Dim _Data As DRADEVIO.bt.psa.v4.DataObjectV69.CDevice = New DRADEVIO.bt.psa.v4.DataObjectV69.CDevice

            _Data.FWVersion = _Device.FWVersion
            _Data.HostAddress = _Device.HostAddress
            _Data.MacAddress = _Device.MacAddress
            _Data.ModelName = _Device.ModelName
            _Data.SysName = _Device.SysName
            _Data.SysObjectId = _Device.SysObjectId

            Return _Data
        End Function

        Public Shared Function DataDatatoV69(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData, _
                                             ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                             ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.CDeviceData

            Dim objDeviceDataV69 As DRADEVIO.bt.psa.v4.DataObjectV69.Device.CDeviceData = Nothing

            objDeviceDataV69 = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.CDeviceData

            ' Address is created even when the source has none, so the result always carries an
            ' address object; its abbreviation collection is filled only when both the source
            ' address and its collection exist.
            objDeviceDataV69.Address = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.CAddress
            If (Not source.Address Is Nothing) Then

                If (Not source.Address.AbbrCollection Is Nothing) Then
                    objDeviceDataV69.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If

            ' With no source authentication, Authentication is not assigned here and keeps
            ' whatever the new V69 object holds.
            If (Not source.Authentication() Is Nothing) Then

                objDeviceDataV69.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.CAuthentication
                ' Passing Nothing as dest makes ConvertItem build a new setting; ConvertItem reads
                ' the source setting's members directly, so an authentication without a setting
                ' raises an exception there.
                objDeviceDataV69.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing, IsMonochrome)

                If (Not source.Authentication.UserCollection Is Nothing) Then
                    objDeviceDataV69.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, _
                                                                                                     oAppOption _
                                                                                                    )
                End If
                If (Not source.Authentication.TrackCollection Is Nothing) Then
                    objDeviceDataV69.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return objDeviceDataV69

        End Function

    End Class
End Namespace
