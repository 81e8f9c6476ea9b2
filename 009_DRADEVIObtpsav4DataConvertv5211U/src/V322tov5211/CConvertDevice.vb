' Entry points for converting a whole device record from V322 to V5211. Devicetov5211 copies the
' device identity fields, and DataDatatov5211 assembles the address book and authentication data
' by delegating to the per-type converters.
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Address


Namespace V322tov5211
    Public Class CConvertDevice

        Public Shared Function Devicetov5211(ByVal _Device As DataObjectV322.CDevice) As DataObjectV5211.CDevice
            Dim _v5211Device As New DataObjectV5211.CDevice

            With _v5211Device
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return _v5211Device
        End Function

        ''' <summary>
        ''' dest.Address is always created, even when the source has no address data, whereas
        ''' dest.Authentication stays unset when source.Authentication is Nothing. The abbreviation
        ''' list goes through CAbbr.CreateCollection, so unregistered entries are dropped.
        ''' </summary>
        Public Shared Function DataDatatov5211(ByVal source As DataObjectV322.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV5211.Device.CDeviceData
            Dim dest As New DataObjectV5211.Device.CDeviceData

            dest.Address = New DataObjectV5211.Device.CAddress
            If Not source.Address Is Nothing Then
                If Not source.Address.AbbrCollection Is Nothing Then
                    dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If
            If Not source.Authentication Is Nothing Then
                dest.Authentication = New DataObjectV5211.Device.CAuthentication
                With dest.Authentication
                    ' Passing Nothing gives AuthSetting a fresh object. oAppOption reaches only
                    ' the user converter, and IsMonochrome reaches only the track converter.
                    .AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                    If Not source.Authentication.UserCollection Is Nothing Then
                        .UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                    End If
                    If Not source.Authentication.TrackCollection Is Nothing Then
                        .TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection, IsMonochrome)
                    End If
                End With
            End If

            Return dest
        End Function

    End Class
End Namespace
