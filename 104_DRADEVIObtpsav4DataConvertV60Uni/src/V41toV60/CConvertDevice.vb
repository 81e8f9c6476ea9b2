' Builds V60 device objects from their V41 counterparts. DevicetoV60 copies the device identity
' fields into a new object. DataDatatoV60 builds new device data and always creates an address
' book. It fills the address-book collections and the authentication part only for source parts
' that are non-null, handing each part to its own V41toV60 converter. The application option is
' passed on only to the user-collection converter.
Imports KMDataObjectV41 = DRADEVIO.bt.psa.v4.DataObjectV41
Imports KMDataObjectV60 = DRADEVIO.bt.psa.v4.DataObjectV60

Namespace V41toV60
Public Class CConvertDevice

#Region "Convert Device Data"

    ''' <summary>
    ''' A new V60 object is created on every call, and only these six identity fields are carried
    ''' over.
    ''' </summary>
    Public Shared Function DevicetoV60(ByVal _Device As KMDataObjectV41.CDevice) As KMDataObjectV60.CDevice

        Dim objDevice As New KMDataObjectV60.CDevice

        objDevice.FWVersion = _Device.FWVersion
        objDevice.HostAddress = _Device.HostAddress
        objDevice.MacAddress = _Device.MacAddress
        objDevice.ModelName = _Device.ModelName
        objDevice.SysName = _Device.SysName
        objDevice.SysObjectId = _Device.SysObjectId

        Return objDevice

    End Function

    Public Shared Function DataDatatoV60(ByVal _DeviceData As KMDataObjectV41.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As KMDataObjectV60.Device.CDeviceData

        Dim objDeviceData As New KMDataObjectV60.Device.CDeviceData

        'Copy Address Book
        objDeviceData.Address = New KMDataObjectV60.Device.CAddress
        ' The address container exists even when the source has no address book, so callers get an
        ' empty book rather than Nothing. Each collection stays at its V60 default when the
        ' matching source collection is Nothing.
        If Not _DeviceData.Address Is Nothing Then
            'Copy Abbr
            If Not _DeviceData.Address.AbbrCollection Is Nothing Then
                objDeviceData.Address.AbbrCollection = DataConvertV60.UnityToUnity.V41toV60.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            'Copy Group Destination
            If Not _DeviceData.Address.GroupAbbrCollection Is Nothing Then
                objDeviceData.Address.GroupAbbrCollection = DataConvertV60.UnityToUnity.V41toV60.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If

            'Copy Program Key
            If Not _DeviceData.Address.ProgramKeyCollection Is Nothing Then
                objDeviceData.Address.ProgramKeyCollection = DataConvertV60.UnityToUnity.V41toV60.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If
        End If
        'Copy Authen
        If Not _DeviceData.Authentication Is Nothing Then
            ' Authentication is created only when the source has one. Otherwise the result's
            ' Authentication stays at whatever the new CDeviceData holds by default.
            objDeviceData.Authentication = New KMDataObjectV60.Device.CAuthentication
            'Authen Setting
            objDeviceData.Authentication.AuthSetting = DataConvertV60.UnityToUnity.V41toV60.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)


            'Copy Account Users
            If Not _DeviceData.Authentication.UserCollection Is Nothing Then
                ' oAppOption is forwarded only to the user conversion; no other converter here
                ' receives it.
                objDeviceData.Authentication.UserCollection = DataConvertV60.UnityToUnity.V41toV60.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
            End If


            'Copy Track Users
            If Not _DeviceData.Authentication.TrackCollection Is Nothing Then
                objDeviceData.Authentication.TrackCollection = DataConvertV60.UnityToUnity.V41toV60.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If

        End If

        Return objDeviceData

    End Function
#End Region
End Class
End Namespace
