' Converts top-level V50 device objects into their V322 counterparts. DeviceToV322 copies the
' device's identifying fields. DataDataToV322 builds the device data by passing each source
' section that is present to the converters in the Address and UserAuth namespaces. Sections that
' are Nothing in the source are skipped, leaving the new V322 object's own values in place. The
' application option decides how a user-select track type is resolved, and it is also handed to
' the user collection conversion.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device
Imports ConvertedObjectV322 = DRADEVIO.bt.psa.v4.DataObjectV322

Namespace V50toV322
''' <summary>
''' CConvertDevice
''' </summary>
Public Class CConvertDevice

    ''' <summary>
    ''' CDevice をConvert
    ''' </summary>
    Public Shared Function DeviceToV322(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV50.CDevice) As ConvertedObjectV322.CDevice

        'out parameter device object
        Dim objDevice As New ConvertedObjectV322.CDevice

        ' Only these six identity fields are carried from the V50 device into the new V322 object.
        objDevice.FWVersion = _Device.FWVersion
        objDevice.HostAddress = _Device.HostAddress
        objDevice.MacAddress = _Device.MacAddress
        objDevice.ModelName = _Device.ModelName
        objDevice.SysName = _Device.SysName
        objDevice.SysObjectId = _Device.SysObjectId

        'return  
        DeviceToV322 = objDevice

    End Function

    ''' <summary>
    ''' CDeviceData をConvert
    ''' </summary>
    Public Shared Function DataDataToV322(ByVal _DeviceData As CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As ConvertedObjectV322.Device.CDeviceData

        ' Address is created even when the source has none, so the result always has a non-null
        ' Address. Authentication is only created when the source has an authentication section.
        Dim objDeviceData As New ConvertedObjectV322.Device.CDeviceData

        'address
        objDeviceData.Address = New ConvertedObjectV322.Device.CAddress
        ' Each address collection is converted only when present; a missing one keeps whatever the
        ' new CAddress holds.
        If (Not _DeviceData.Address Is Nothing) Then

            'AbbreviationCollection
            If (Not _DeviceData.Address.AbbrCollection Is Nothing) Then
                objDeviceData.Address.AbbrCollection = _
                Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
            End If

            'GroupAbbrCollection
            If (Not _DeviceData.Address.GroupAbbrCollection Is Nothing) Then
                objDeviceData.Address.GroupAbbrCollection = _
                Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
            End If
            'ProgramKeyCollection
            If (Not _DeviceData.Address.ProgramKeyCollection Is Nothing) Then
                objDeviceData.Address.ProgramKeyCollection = _
                Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
            End If

        End If

        'authentication
        If (Not _DeviceData.Authentication Is Nothing) Then
            'AuthSetting
            objDeviceData.Authentication = New ConvertedObjectV322.Device.CAuthentication
            ' This flag is the IsNeedTrack argument of CAuthSetting.ConvertItem. When the source
            ' track type is "UserSelect", True turns it into "OnWithUserAuthentication" and False
            ' into "None".
            Dim Flag As Boolean = _AppOption.BulkFunctionConvertUserSelect
            ' Passing Nothing makes ConvertItem create the V322 auth setting. Unlike the
            ' collections below, AuthSetting is read here without a null check.
            objDeviceData.Authentication.AuthSetting = _
                      UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, Flag)
            'UserCollection
            If (Not _DeviceData.Authentication.UserCollection Is Nothing) Then
                ' The whole application option is passed through to the user conversion, not just
                ' the track flag.
                objDeviceData.Authentication.UserCollection = _
                UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
            End If
            'TrackCollection
            If (Not _DeviceData.Authentication.TrackCollection Is Nothing) Then
                objDeviceData.Authentication.TrackCollection = _
                UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
            End If
        End If

        'return
        DataDataToV322 = objDeviceData

    End Function


End Class
End Namespace
