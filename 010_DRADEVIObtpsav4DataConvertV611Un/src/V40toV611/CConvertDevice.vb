' Builds V611 device objects from V40 ones by creating a fresh V611 object and filling it from the
' source. DevicetoV611 copies six identity fields one to one. DataDatatoV611 assembles device data
' and hands address abbreviations, the auth setting, users and tracks to the CAbbr, CAuthSetting,
' CUser and CTrack converters.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V40toV611.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V40toV611.UserAuth
Namespace V40toV611
Public Class CConvertDevice

    ''' <summary>
    ''' _Device must not be Nothing, because its members are read without a check.
    ''' </summary>
    Public Shared Function DevicetoV611(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV40.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV611.CDevice
        Dim _returnData As New DRADEVIO.bt.psa.v4.DataObjectV611.CDevice

        With _returnData
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId

        End With

        Return _returnData

    End Function

    Public Shared Function DataDatatoV611(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.CDeviceData, ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV611.Device.CDeviceData
        Dim _DeviceData As New DRADEVIO.bt.psa.v4.DataObjectV611.Device.CDeviceData

        With _DeviceData


            ' The Address holder is always created, so callers get an empty address rather than
            ' Nothing; abbreviations are converted only when both the source address and its
            ' collection exist.
            .Address = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.CAddress
            If (Not (source.Address) Is Nothing) AndAlso (Not (source.Address.AbbrCollection) Is Nothing) Then

                .Address.AbbrCollection = CAbbr.CreateCollection(source.Address.AbbrCollection)

            End If

            If (Not (source.Authentication) Is Nothing) Then
                ' Authentication stays Nothing on the result when the source has none.
                .Authentication = New DRADEVIO.bt.psa.v4.DataObjectV611.Device.CAuthentication
                With .Authentication

                    ' Passing Nothing as dest makes ConvertItem create a new setting; the source
                    ' AuthSetting must be non-null, because ConvertItem reads its members
                    ' unchecked.
                    .AuthSetting = CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                    If (Not (source.Authentication.UserCollection) Is Nothing) Then

                        ' Only the user conversion receives oAppOption.
                        .UserCollection = CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)

                    End If


                    If (Not (source.Authentication.TrackCollection) Is Nothing) Then

                        .TrackCollection = CTrack.CreateCollection(source.Authentication.TrackCollection)

                    End If

                End With

            End If


        End With

        Return _DeviceData


    End Function

End Class
End Namespace
