' Converts V30 device data objects into newly created V41 objects. DeviceToV41 copies six
' identifying properties one to one. DataDataToV41 builds a V41 device data object and hands the
' address abbreviations, authentication settings, users and tracks to the converters in the
' Address and UserAuth namespaces.
Option Strict On

Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V30toV41

Namespace V30toV41
    ''' <summary>
    ''' デバイス情報
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CConvertDevice
        ''' <summary>
        ''' Device情報管理クラスコピー。
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DeviceToV41( _
            ByVal _Device As DataObjectV30.CDevice) _
            As DataObjectV41.CDevice
            '変数生成
            Dim _DeviceV41 As New DataObjectV41.CDevice
            ' No property of _Device is checked, so passing Nothing raises a
            ' NullReferenceException before any value is copied.
            With _DeviceV41
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
                '戻り値
                Return _DeviceV41
            End With
        End Function

        ''' <summary>
        ''' Address is always created, even when the source has none, so callers get an empty
        ''' CAddress; Authentication stays Nothing unless the source has one.
        ''' </summary>
        Public Shared Function DataDataToV41( _
          ByVal source As DataObjectV30.Device.CDeviceData _
          ) As DataObjectV41.Device.CDeviceData
            Dim dest As New DataObjectV41.Device.CDeviceData

            'Address
            dest.Address = New DataObjectV41.Device.CAddress
            If source.Address IsNot Nothing Then
                If source.Address.AbbrCollection IsNot Nothing Then
                    'Abbr
                    dest.Address.AbbrCollection = DataConvertV41.UnityToUnity.V30toV41.Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If
            'Authentication
            If (source.Authentication IsNot Nothing) Then
                dest.Authentication = New DataObjectV41.Device.CAuthentication
                ' Passing Nothing as the destination makes ConvertItem allocate a new V41
                ' CAuthSetting. ConvertItem reads the source without checks, so
                ' source.Authentication.AuthSetting must not be Nothing.
                dest.Authentication.AuthSetting = DataConvertV41.UnityToUnity.V30toV41.UserAuth.CAuthSetting.ConvertItem( _
                                                                        source.Authentication.AuthSetting, Nothing)
                ' Each collection is converted only when present; otherwise it keeps the value the
                ' new V41 CAuthentication starts with.
                If source.Authentication.UserCollection IsNot Nothing Then
                    'User
                    dest.Authentication.UserCollection = DataConvertV41.UnityToUnity.V30toV41.UserAuth.CUser.CreateCollection(source.Authentication.UserCollection)
                End If
                'Track
                If source.Authentication.TrackCollection IsNot Nothing Then
                    dest.Authentication.TrackCollection = DataConvertV41.UnityToUnity.V30toV41.UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return dest
        End Function

    End Class
End Namespace
