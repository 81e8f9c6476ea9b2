' Builds V54 device objects from V511s ones. DevicetoV54 copies the device's identity fields.
' DataDatatoV54 builds the device data by passing the address-book collections and the
' user-authentication parts to their own converters. It gives the application options only to the
' user conversion and the monochrome flag only to the track conversion. Each part is converted
' only when the source holds it.
Imports DRADEVIO.bt.psa.v4.DataObjectV54
Imports V511s = DRADEVIO.bt.psa.v4.DataObjectV511s

Namespace V511stoV54
    Public Class CConvertDevice

        ''' <summary>
        ''' Deviceオブジェクトをバージョン4へ変換します.<BR/>
        ''' </summary>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV54(ByVal _Device As V511s.CDevice) As DataObjectV54.CDevice

            ' A new V54 device is always created. Only these six identity values are carried over,
            ' all copied unchanged.
            Dim Dest As New DataObjectV54.CDevice()

            ' 基本情報
            Dest.FWVersion = _Device.FWVersion
            Dest.HostAddress = _Device.HostAddress
            Dest.MacAddress = _Device.MacAddress
            Dest.ModelName = _Device.ModelName
            Dest.SysName = _Device.SysName
            Dest.SysObjectId = _Device.SysObjectId

            Return Dest

        End Function

        ''' <summary>
        ''' DevicetoV4/DeviceDataオブジェクトをV4へ変換します.<BR/>
        ''' </summary>
        ''' <returns>変換後のオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV54(ByVal _DeviceData As DataObjectV511s.Device.CDeviceData, _
            ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
            ByVal IsMonochrome As Boolean) As DataObjectV54.Device.CDeviceData

            ' The result is always a new object, so the source device data is read but never
            ' modified here.
            Dim Dest As New DataObjectV54.Device.CDeviceData()

            ' Address is created unconditionally, so the result always has an address object even
            ' when the source has none. Its collections are set only for the source collections
            ' that are present.
            Dest.Address = New DataObjectV54.Device.CAddress()

            ' AddressBook
            If (Not _DeviceData.Address Is Nothing) Then

                ' Abbr
                If (Not _DeviceData.Address.AbbrCollection Is Nothing) Then
                    ' The Abbr, GroupAbbr and ProgramKey collections are each converted
                    ' independently. A missing one leaves the matching V54 collection as the new
                    ' CAddress holds it.
                    Dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                ' GroupAbbr
                If (Not _DeviceData.Address.GroupAbbrCollection Is Nothing) Then
                    Dest.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                ' ProgramKey
                If (Not _DeviceData.Address.ProgramKeyCollection Is Nothing) Then
                    Dest.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If

            ' UserAuth
            If (Not _DeviceData.Authentication Is Nothing) Then
                ' Authentication is created only when the source has one. Otherwise it stays as
                ' the new CDeviceData holds it.
                Dest.Authentication = New DataObjectV54.Device.CAuthentication()
                ' AuthSetting is converted with a literal Nothing as the ByRef dest, so the
                ' converter builds a new setting. The result is taken from the return value.
                With Dest.Authentication

                    ' AuthSetting
                    .AuthSetting = _
                        UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

                    ' UserCollection
                    If (Not _DeviceData.Authentication.UserCollection Is Nothing) Then
                        ' Only the user conversion receives oAppOption.
                        .UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
                    End If

                    ' TrackCollection
                    If (Not _DeviceData.Authentication.TrackCollection Is Nothing) Then
                        ' Only the track conversion receives IsMonochrome.
                        .TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                    End If

                End With
            End If

            ' The returned object is always non-null, whatever parts of the source were missing.
            Return Dest

        End Function

    End Class
End Namespace
