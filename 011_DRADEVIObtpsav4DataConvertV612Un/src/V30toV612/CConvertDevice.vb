' Converts V30 device objects into their V612 counterparts. DevicetoV612 copies the product
' identity fields one to one. DataDatatoV612 builds the device management data and hands
' address-book, authentication setting, user and track conversion to the converter classes in the
' Address and UserAuth namespaces. Both methods build and return a new object rather than filling
' one passed in.
Namespace V30toV612
''' <summary>	
''' デバイスマネージメントコンバートクラス 
''' </summary>
''' <remarks></remarks>
Public Class CConvertDevice


    ''' <summary>
    ''' デバイスの製品情報コンバートメソッド 
    ''' </summary>
    ''' <param name="_Device">コンバート元データ</param>
    ''' <returns>コンバートデータ</returns>
    ''' <remarks></remarks>
    Public Shared Function DevicetoV612(_Device As v3.DataObjectV30.CDevice) As v4.DataObjectV612.CDevice
        ' Six fields are copied straight across with no conversion, so a Nothing _Device throws on
        ' the first read.
        Dim ret As New v4.DataObjectV612.CDevice
        ret.FWVersion = _Device.FWVersion
        ret.HostAddress = _Device.HostAddress
        ret.MacAddress = _Device.MacAddress
        ret.ModelName = _Device.ModelName
        ret.SysName = _Device.SysName
        ret.SysObjectId = _Device.SysObjectId
        Return ret
    End Function

    ''' <summary>
    ''' デバイス管理情報　コンバートメソッド 
    ''' </summary>
    ''' <param name="source">コンバート元データ</param>
    ''' <returns>コンバートデータ</returns>
    ''' <remarks></remarks>
    Public Shared Function DataDatatoV612(source As v3.DataObjectV30.Device.CDeviceData, ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As v4.DataObjectV612.Device.CDeviceData
        Dim ret As New DataObjectV612.Device.CDeviceData

        ' Address is created even when source.Address is Nothing, so the result always carries an
        ' address object, which is empty when there is nothing to copy.
        ret.Address = New v4.DataObjectV612.Device.CAddress()
        If source.Address IsNot Nothing Then
            If source.Address.AbbrCollection IsNot Nothing Then
                ret.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If
        End If

        ' When the source has no authentication data, ret.Authentication is left unset rather than
        ' created empty.
        If source.Authentication IsNot Nothing Then
            ret.Authentication = New DataObjectV612.Device.CAuthentication()

            Dim setting As v3.DataObjectV30.Device.UserAuth.CAuthSetting = source.Authentication.AuthSetting
            ' Passing Nothing as dest makes ConvertItem build a new setting object. IsMonochrome
            ' decides how the public user's print, copy and print-send limits are mapped.
            ret.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(setting, Nothing, IsMonochrome)
            If Not source.Authentication.UserCollection Is Nothing Then
                ' oAppOption is used only here, by the user conversion.
                ret.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
            End If

            If Not source.Authentication.TrackCollection Is Nothing Then
                ret.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
            End If
        End If

        Return ret

    End Function

End Class
End Namespace
