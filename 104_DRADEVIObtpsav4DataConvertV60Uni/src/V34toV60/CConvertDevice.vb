' Converts device records from the V34 data objects into new V60 objects, and the caller receives
' a fresh V60 instance each time. DevicetoV60 copies the six device identity fields one to one.
' DataDatatoV60 builds the address and authentication parts by handing each V34 sub-object to the
' matching converter in this namespace: Address.CAbbr, UserAuth.CAuthSetting, UserAuth.CUser and
' UserAuth.CTrack. The address part is always created. The authentication part is built only when
' the source has one. The application options reach only the user conversion.
Imports CDeviceV60 = DRADEVIO.bt.psa.v4.DataObjectV60.CDevice
Imports CDeviceDataV60 = DRADEVIO.bt.psa.v4.DataObjectV60.Device.CDeviceData
Imports CAddressV60 = DRADEVIO.bt.psa.v4.DataObjectV60.Device.CAddress
Imports CAbbrV60 = DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CAbbr
Imports CAuthenticationV60 = DRADEVIO.bt.psa.v4.DataObjectV60.Device.CAuthentication
Imports CUserV60 = DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CUser
Imports CAuthSettingV60 = DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.CAuthSetting
Imports CAuthUserSettingV60 = DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CAuthUserSetting
Imports CCommonModeV60 = DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CCommonMode
Imports CAuthModeV60 = DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CAuthMode
Imports CTrackModeV60 = DRADEVIO.bt.psa.v4.DataObjectV60.Device.UserAuth.Parameter.CTrackMode

Imports CDeviceV34 = DRADEVIO.bt.psa.v4.DataObjectV34.CDevice
Imports CDeviceDataV34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.CDeviceData
Imports CAddressV34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.CAddress
Imports CAbbrV34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Address.CAbbr
Imports CAuthenticationV34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.CAuthentication
Imports CUserV34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUser
Imports CAuthSettingV34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting
Imports CAuthUserSettingV34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthUserSetting
Imports CCommonModeV34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CCommonMode
Imports CAuthModeV34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CAuthMode
Imports CTrackModeV34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CTrackMode

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V34toV60
    Public Class CConvertDevice
        ''' <summary>
        ''' Creates a new V60 device and copies FWVersion, HostAddress, MacAddress, ModelName,
        ''' SysName and SysObjectId unchanged. Passing Nothing raises a NullReferenceException on
        ''' the first read.
        ''' </summary>
        Public Shared Function DevicetoV60(ByVal _Device As CDeviceV34) As CDeviceV60
            Dim Device As New CDeviceV60
            Device.FWVersion = _Device.FWVersion
            Device.HostAddress = _Device.HostAddress
            Device.MacAddress = _Device.MacAddress
            Device.ModelName = _Device.ModelName
            Device.SysName = _Device.SysName
            Device.SysObjectId = _Device.SysObjectId
            Return Device
        End Function
        ' -- UpDate CDeviceDataV60 ------------------------------



        ''' <summary>
        ''' Convert DeviceDataV34 to DeviceDataV60
        ''' </summary>
        Public Overloads Shared Function DataDatatoV60(ByVal source As CDeviceDataV34, _
                                                       ByVal oAppOption As CAppOption) As CDeviceDataV60
            ' The result is always a new object, so the V34 source is only read and never
            ' modified.
            Dim dest As New CDeviceDataV60

            'Address
            dest.Address = New CAddressV60
            ' dest.Address is created even when the source has no address, so later code can rely
            ' on it being non-null. Its AbbrCollection is assigned only when both the source
            ' Address and its AbbrCollection exist.
            With dest.Address
                If source.Address IsNot Nothing Then
                    If source.Address.AbbrCollection IsNot Nothing Then
                        ' The abbreviation list is converted as a whole collection by the
                        ' Address.CAbbr helper rather than element by element here.
                        .AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                    End If
                End If
            End With

            'Authentication
            If source.Authentication IsNot Nothing Then
                ' This step assigns Authentication only when the source has one, unlike Address
                ' above.
                dest.Authentication = New CAuthenticationV60
                With dest.Authentication
                    ' Passing Nothing as dest makes ConvertItem allocate a new V60 setting.
                    ' ConvertItem reads fields of its source without checking them, so
                    ' source.Authentication.AuthSetting must be present.
                    .AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                    If source.Authentication.UserCollection IsNot Nothing Then
                        ' The options object passed to this method is forwarded only here, to the
                        ' user conversion.
                        .UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, _
                                                                       oAppOption)
                    End If

                    ' Track entries are converted only when the V34 collection exists; otherwise
                    ' TrackCollection is left as the new authentication object holds it.
                    If source.Authentication.TrackCollection IsNot Nothing Then
                        .TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                    End If
                End With
            End If


            'ReturnValue
            Return dest
        End Function
    End Class
End Namespace
