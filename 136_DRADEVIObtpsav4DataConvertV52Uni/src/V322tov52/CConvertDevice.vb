' Converts the device part of a v3.2.2 data object into its v5.2 counterpart. Devicetov52 copies
' the device identity fields into a new v5.2 device object. DataDatatov52 builds the v5.2 device
' data by handing the address-book, authentication-setting, user and track sections to their own
' converters. Of those converters, only the user converter receives the application option.
Namespace V322tov52
''' <summary>
''' Deviceクラス.
''' </summary>
''' <remarks></remarks>
Public Class CConvertDevice

#Region " クラス生成関連 "

    ''' <summary>
    ''' クラスを設定します.
    ''' </summary>
    ''' <param name="_Device">引継元</param>
    ''' <returns></returns>
    Public Shared Function Devicetov52(ByVal _Device As DataObjectV322.CDevice) As DataObjectV52.CDevice

        Dim objDevice As New DataObjectV52.CDevice

        With objDevice
            ' Only these six fields are copied; any other v5.2 device property keeps whatever
            ' value the new object starts with.
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With

        Return objDevice
    End Function

#End Region

#Region " 機器情報設定 "

    ''' <summary>
    ''' 機器情報設定.
    ''' </summary>
    ''' <param name="source">引継元</param>
    ''' <remarks></remarks>
    Public Shared Function DataDatatov52(ByVal source As DataObjectV322.Device.CDeviceData, _
                                         ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) _
                                         As DataObjectV52.Device.CDeviceData

        ' dest and its Address section are created on every call, so the result has a non-null
        ' Address even when source.Address is Nothing.
        Dim dest As New DataObjectV52.Device.CDeviceData

        ' Address ( アドレス帳情報 )-------------------------------------------------
        dest.Address = New DataObjectV52.Device.CAddress
        ' The address table is converted only when both the source section and its collection
        ' exist; otherwise the new Address keeps its own initial collection value.
        If source.Address IsNot Nothing Then
            ' AbbrCollection ( 宛先表 )-----------------------------------------------
            If source.Address.AbbrCollection IsNot Nothing Then
                dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If
        End If

        ' Authentication ( 認証情報 )------------------------------------------------
        If source.Authentication IsNot Nothing Then
            ' Authentication is built only when the source has it, so a source without it yields a
            ' result whose Authentication stays unset. AuthSetting goes through
            ' CAuthSetting.ConvertItem with Nothing as target, which makes that method allocate a
            ' fresh v5.2 setting.
            dest.Authentication = New DataObjectV52.Device.CAuthentication

            ' AuthSetting ( 認証設定 )----------------------------------------------------
            dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)

            ' UserCollection ( ユーザー情報 )---------------------------------------------
            If source.Authentication.UserCollection IsNot Nothing Then
                ' Users and tracks are converted only when their source collections exist; users
                ' additionally receive the application option.
                dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
            End If

            ' TrackCollection ( 仮想グループ情報 )----------------------------------------
            If source.Authentication.TrackCollection IsNot Nothing Then
                dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
            End If
        End If

        Return dest
    End Function

#End Region

End Class
End Namespace
