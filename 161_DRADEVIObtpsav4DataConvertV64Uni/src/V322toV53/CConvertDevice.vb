' Converts device records from the V322 data objects into new V53 objects. DevicetoV53 copies a
' device's identifying fields one to one. DataDatatoV53 builds the V53 device-data tree and hands
' each section to its own converter: the address book to CAbbr, the authentication setting to
' CAuthSetting.ConvertItem, users to CUser together with the application options, and tracks to
' CTrack together with the mono-color flag. Both functions are Shared, keep no state and return a
' newly created object.
Option Explicit On
Option Strict Off

#Region " Option "

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports V322 = DRADEVIO.bt.psa.v4.DataObjectV322

#End Region


Namespace V322toV53
    ''' ------------------------------------------------------------------------------------------------
    ''' <summary>
    '''     デバイスカスタムパーツクラスの設定情報を変換するクラス
    ''' </summary>
    ''' ------------------------------------------------------------------------------------------------
    Public Class CConvertDevice
        ''' ------------------------------------------------------------------------------------------------
        ''' <summary>
        '''     デバイスクラスの設定情報を変換します
        ''' </summary>
        ''' <param name="_Device">変換元のデータ</param>
        ''' <returns>変換後データを返します</returns>
        ''' ------------------------------------------------------------------------------------------------
        Public Shared Function DevicetoV53(ByVal _Device As V322.CDevice) As V53.CDevice
            ' _Device must not be Nothing, because the first read of .FWVersion would throw. Only
            ' the six fields below are carried over, and every other V53 field keeps its default.
            With _Device
                Dim _ConvDevice As New V53.CDevice
                _ConvDevice.FWVersion = .FWVersion
                _ConvDevice.HostAddress = .HostAddress
                _ConvDevice.MacAddress = .MacAddress
                _ConvDevice.ModelName = .ModelName
                _ConvDevice.SysName = .SysName
                _ConvDevice.SysObjectId = .SysObjectId

                Return _ConvDevice
            End With
        End Function


        ''' ------------------------------------------------------------------------------------------------
        ''' <summary>
        '''     デバイスデータクラスの設定情報を変換します
        ''' </summary>
        ''' <param name="source">変換元のデータ</param>
        ''' <param name="oAppOption">アプリケーション自体の設定情報</param>
        ''' <param name="IsMonochrome">Mono-Color製品かどうか</param>
        ''' <returns>変換後データを返します</returns>
        ''' <remarks>追加 2012/04/26 </remarks>
        ''' ------------------------------------------------------------------------------------------------
        Public Shared Function DataDatatoV53(ByVal source As V322.Device.CDeviceData, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As V53.Device.CDeviceData
            With source
                Dim _ConvDevice As New V53.Device.CDeviceData

                'アドレス帳一覧(ABBR)
                _ConvDevice.Address = New V53.Device.CAddress
                ' The Address section is created even when the source has none, so the result
                ' always has a non-Nothing Address. Its AbbrCollection is filled only when both
                ' the source Address and its list exist.
                If (source.Address IsNot Nothing) AndAlso (source.Address.AbbrCollection IsNot Nothing) Then
                    _ConvDevice.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If

                'ユーザー管理
                If (Not source.Authentication Is Nothing) Then
                    ' Authentication is assigned only when the source has one; otherwise this
                    ' function leaves it alone.
                    _ConvDevice.Authentication = New V53.Device.CAuthentication
                    ' Passing Nothing as dest makes ConvertItem allocate a fresh V53 setting. The
                    ' source AuthSetting must be present, because ConvertItem reads its fields
                    ' without checking.
                    _ConvDevice.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing) 'Backup Restore UISS.Unity項目追加
                    'ユーザー一覧
                    If (source.Authentication.UserCollection IsNot Nothing) Then
                        ' Each list is assigned only when its source list exists.
                        _ConvDevice.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                    End If
                    'トラック一覧
                    If (source.Authentication.TrackCollection IsNot Nothing) Then
                        _ConvDevice.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection, IsMonochrome)
                    End If
                End If

                Return _ConvDevice
            End With
        End Function

    End Class
End Namespace
