' Converts a V34 device and its data into V5211 form. Devicetov5211 copies the device's
' identifying fields into a new V5211 device. DataDatatov5211 builds new device data whose
' address-book and authentication parts come from the per-area converters in this namespace. Each
' part is converted only when its V34 counterpart exists, except that an Address object is always
' created.
Namespace V34tov5211
    Public Class CConvertDevice
        Public Shared Function Devicetov5211(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV34.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV5211.CDevice
            Dim CDevicev5211 As New DRADEVIO.bt.psa.v4.DataObjectV5211.CDevice
            CDevicev5211.FWVersion = _Device.FWVersion
            CDevicev5211.HostAddress = _Device.HostAddress
            CDevicev5211.MacAddress = _Device.MacAddress
            CDevicev5211.ModelName = _Device.ModelName
            CDevicev5211.SysName = _Device.SysName
            CDevicev5211.SysObjectId = _Device.SysObjectId
            Return CDevicev5211
        End Function
        Public Shared Function DataDatatov5211(ByVal source As v4.DataObjectV34.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV5211.Device.CDeviceData
            ' Only Address and Authentication are filled here. dest.Address is created even when
            ' source.Address is Nothing, so callers always get a non-Nothing Address, whose
            ' AbbrCollection is set only from a non-Nothing source collection.
            Dim dest As New v4.DataObjectV5211.Device.CDeviceData
            'Address
            dest.Address = New v4.DataObjectV5211.Device.CAddress

            If Not source.Address Is Nothing Then
                If Not source.Address.AbbrCollection Is Nothing Then
                    ' CreateCollection drops entries whose send mode is not registered, SIP fax or
                    ' IP-address fax, so the result can hold fewer entries than the source.
                    dest.Address.AbbrCollection = v4.DataConvertv5211.UnityToUnity.V34tov5211.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If


            If Not source.Authentication Is Nothing Then
                dest.Authentication = New DataObjectV5211.Device.CAuthentication
                ' Unlike the user and track collections, AuthSetting is converted without a
                ' Nothing check of its own; oAppOption is passed on only to the user-collection
                ' conversion.
                dest.Authentication.AuthSetting = v4.DataConvertv5211.UnityToUnity.V34tov5211.UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If Not source.Authentication.UserCollection Is Nothing Then
                    dest.Authentication.UserCollection = v4.DataConvertv5211.UnityToUnity.V34tov5211.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If Not source.Authentication.TrackCollection Is Nothing Then
                    dest.Authentication.TrackCollection = v4.DataConvertv5211.UnityToUnity.V34tov5211.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If
            Return dest
        End Function

    End Class
End Namespace
