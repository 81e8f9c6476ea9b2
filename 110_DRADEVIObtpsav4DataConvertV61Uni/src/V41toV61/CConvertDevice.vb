' Maps the top-level V4.1 device description and its data into V6.1 objects. DevicetoV61 copies
' the identifying fields. DataDatatoV61 assembles the address book and authentication sections by
' calling per-section converters in the V41toV61 namespaces, skipping any section whose source is
' Nothing. oAppOption is forwarded only to the user collection conversion.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V41toV61
    Public Class CConvertDevice

#Region "ConvertDevice"

        ''' <summary>
        ''' Returns a new V6.1 device carrying the six identity values of _Device; no other members
        ''' are copied. _Device must be non-null.
        ''' </summary>
        Public Shared Function DevicetoV61(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV41.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV61.CDevice

            Dim objDevice As New DRADEVIO.bt.psa.v4.DataObjectV61.CDevice

            objDevice.FWVersion = _Device.FWVersion
            objDevice.HostAddress = _Device.HostAddress
            objDevice.MacAddress = _Device.MacAddress
            objDevice.ModelName = _Device.ModelName
            objDevice.SysName = _Device.SysName
            objDevice.SysObjectId = _Device.SysObjectId

            DevicetoV61 = objDevice

        End Function

        Public Shared Function DataDatatoV61(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV41.Device.CDeviceData, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV61.Device.CDeviceData

            Dim objDeviceData As New DRADEVIO.bt.psa.v4.DataObjectV61.Device.CDeviceData
            ' Address is created unconditionally, so the result always has a non-null Address even
            ' when the source has none. Its collections stay at their defaults unless the matching
            ' source collection exists.
            objDeviceData.Address = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.CAddress

            If Not _DeviceData.Address Is Nothing Then

                'Address
                If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                    objDeviceData.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V41toV61.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                    objDeviceData.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V41toV61.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                    objDeviceData.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V41toV61.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If

            'UserAuth
            If Not _DeviceData.Authentication Is Nothing Then

                ' Authentication is created only when the source has it, so the result's
                ' Authentication may stay unset.
                objDeviceData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.CAuthentication
                ' Passing Nothing as dest makes ConvertItem build a fresh setting. ConvertItem
                ' dereferences the source AuthSetting, so it must be non-null whenever
                ' Authentication is.
                objDeviceData.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V41toV61.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                'User情報
                If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                    objDeviceData.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V41toV61.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)

                End If

                'Track情報
                If Not _DeviceData.Authentication.TrackCollection Is Nothing Then

                    objDeviceData.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V41toV61.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If

            End If

            DataDatatoV61 = objDeviceData

        End Function

#End Region

    End Class
End Namespace
