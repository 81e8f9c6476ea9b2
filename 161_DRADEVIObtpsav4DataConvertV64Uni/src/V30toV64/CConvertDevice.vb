' Converts a V3 device record and its device data into the V4 object model. DevicetoV64 copies the
' device's identity values. DataDatatoV64 builds the V4 address book and user-authentication
' sections by passing each V3 part to the matching converter in the Address and UserAuth
' namespaces. It hands the application option to the user converter and the monochrome flag to the
' auth-setting converter.
Imports DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V30toV64
Imports V3DataObject = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V4DataObject = DRADEVIO.bt.psa.v4.DataObjectV64

Namespace V30toV64

    Public Class CConvertDevice

#Region "Private Field"
#End Region

#Region "Constractors"
#End Region

#Region "Methods"

        ''' <summary>
        ''' Builds a new V4 device and copies six identity values across exactly as they are; no
        ''' value is transformed.
        ''' </summary>
        Public Shared Function DevicetoV64(ByVal _Device As V3DataObject.CDevice) As V4DataObject.CDevice
            Dim Dev As New V4DataObject.CDevice

            Dev.FWVersion = _Device.FWVersion            ' ファームウェアバージョン
            Dev.HostAddress = _Device.HostAddress        ' IPアドレス
            Dev.MacAddress = _Device.MacAddress          ' Macアドレス
            Dev.ModelName = _Device.ModelName            ' モデル名称
            Dev.SysName = _Device.SysName                ' システム名称
            Dev.SysObjectId = _Device.SysObjectId        ' SystemObjectId

            Return Dev
        End Function

        Public Shared Function DataDatatoV64(ByVal source As V3DataObject.Device.CDeviceData,
                                             ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As V4DataObject.Device.CDeviceData
            ' The V4 address book is always created, so callers get an empty Address object even
            ' when the V3 data has none; the name collection is filled only when the source
            ' provides one.
            Dim DataDevice As New V4DataObject.Device.CDeviceData

            ' アドレス帳
            DataDevice.Address = New V4DataObject.Device.CAddress
            If Not source.Address Is Nothing Then
                If Not source.Address.AbbrCollection Is Nothing Then
                    ' 名称コレクション
                    DataDevice.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If

            ' ユーザー認証
            If Not source.Authentication Is Nothing Then
                ' Unlike Address, the V4 Authentication object is created only when the V3 data
                ' has one, so otherwise it keeps whatever a new CDeviceData starts with.
                DataDevice.Authentication = New V4DataObject.Device.CAuthentication
                ' AuthSetting is built by CAuthSetting.ConvertItem with Nothing as the
                ' destination, so a new setting object is created; IsMonochrome decides whether
                ' the public user's print, print-send and copy rights keep a colour versus
                ' black-only distinction.
                With DataDevice.Authentication

                    ' 認証設定
                    .AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing, IsMonochrome)
                    If Not source.Authentication.UserCollection Is Nothing Then
                        ' ユーザーコレクション
                        .UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection,
                                                                          oAppOption)
                    End If
                    If Not source.Authentication.TrackCollection Is Nothing Then
                        ' トラックコレクション
                        .TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                    End If

                End With
            End If

            Return DataDevice
        End Function

#End Region

#Region "Subroutines"
#End Region

    End Class

End Namespace
