' Converts V31 device records into newly built V67 objects. DevicetoV67 copies six identity fields
' straight across. DataDatatoV67 always creates a V67 address block, and fills the abbreviation
' list and authentication data only from source parts that are present, handing each part to the
' Address and UserAuth converters. The application option object is passed on only to the
' user-collection conversion.
Option Explicit On 
Option Strict On

Namespace V31toV67
    Public Class CConvertDevice


        ''' <summary>
        ''' Dereferences _Device directly, so a Nothing argument throws; the returned object is
        ''' always a new V67 instance.
        ''' </summary>
        Public Shared Function DevicetoV67(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV31.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV67.CDevice
            Dim Device As New V4.DataObjectV67.CDevice

            With Device
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return Device
        End Function

        Public Shared Function DataDatatoV67(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.CDeviceData, ByVal oAppOption As V2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV67.Device.CDeviceData
            Dim DeviceData As New V4.DataObjectV67.Device.CDeviceData

            ' Created unconditionally, so callers always get a non-null Address even when the
            ' source has none.
            DeviceData.Address = New V4.DataObjectV67.Device.CAddress


            ' アドレスリストを設定
            If ((Not (source.Address Is Nothing)) AndAlso (Not (source.Address.AbbrCollection Is Nothing))) Then
                DeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            ' 認証情報を設定
            If (Not (source.Authentication Is Nothing)) Then

                DeviceData.Authentication = New V4.DataObjectV67.Device.CAuthentication()

                ' 認証設定情報
                DeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                ' ユーザー情報
                If (Not (source.Authentication.UserCollection Is Nothing)) Then
                    DeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If

                ' トラック情報
                If (Not (source.Authentication.TrackCollection Is Nothing)) Then
                    DeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If

            End If


            Return DeviceData
        End Function

    End Class
End Namespace
