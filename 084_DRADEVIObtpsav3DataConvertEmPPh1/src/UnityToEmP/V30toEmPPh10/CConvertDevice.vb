' Turns a V30 device and its device data into EmPPh10 objects. DeviceToEmPPh10 copies the identity
' fields. DataDataToEmPPh10 builds new device data and, when authentication exists, fills it
' through the UserAuth converters: first settings, then users, then tracks, where the tracks take
' their authentication type from the source settings.
Namespace UnityToEmP.V30toEmPPh10

    ''' <summary>
    ''' デバイスの変換処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice

        ''' <summary>
        ''' CDevice変換処理
        ''' </summary>
        ''' <param name="_Device">変換元デバイスV30</param>
        ''' <returns>変換先デバイスEmPPh10</returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToEmPPh10(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice) As DataObjectEmPPh10.CDevice

            Dim dst As New DataObjectEmPPh10.CDevice
            dst.FWVersion = _Device.FWVersion
            dst.HostAddress = _Device.HostAddress
            dst.MacAddress = _Device.MacAddress
            dst.ModelName = _Device.ModelName
            dst.SysName = _Device.SysName
            dst.SysObjectId = _Device.SysObjectId

            Return dst

        End Function

        ''' <summary>
        ''' CDeviceData変換処理
        ''' </summary>
        ''' <param name="source">変換元デバイスデータV30</param>
        ''' <returns>変換先デバイスデータEmPPh10</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDataToEmPPh10(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData) As DataObjectEmPPh10.Device.CDeviceData

            Dim dst As New DataObjectEmPPh10.Device.CDeviceData

            '認証設定管理
            If (source.Authentication IsNot Nothing) Then

                dst.Authentication = New DataObjectEmPPh10.Device.CAuthentication
                With dst.Authentication

                    ' Authentication.AuthSetting must be set whenever Authentication is, because
                    ' it is read here and again below for the track type. Passing Nothing makes
                    ' the converter create a fresh settings object.
                    .AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

                    'ユーザー管理
                    If (source.Authentication.UserCollection IsNot Nothing) Then
                        .UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection)
                    End If

                    'トラック管理
                    If (source.Authentication.TrackCollection IsNot Nothing) Then
                        ' The V30 TrackType becomes strMyAuthType. For example, "Pass" makes
                        ' CTrack name each track from TrackInfo, and any other value names it from
                        ' TrackName.
                        .TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection, source.Authentication.AuthSetting.TrackMode.TrackType)
                    End If

                End With

            End If

            Return dst

        End Function

    End Class

End Namespace
