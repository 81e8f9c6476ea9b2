' Builds V52 device objects from their V30 counterparts. One function copies the device identity
' fields. The other walks the device data and passes its address, authentication setting, user and
' track parts to the converters in the Address and UserAuth namespaces. Both functions create a
' fresh destination and only read the source.
Namespace V30tov52
    Public Class CConvertDevice

        ''' <summary>
        ''' デバイス情報の変換を行う
        ''' </summary>
        ''' <param name="_Device">変換元オブジェクト</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function Devicetov52(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV52.CDevice

            ' Only the six identity fields below are carried over; any other V52 property keeps
            ' the value the constructor gives it.
            Dim dest As DRADEVIO.bt.psa.v4.DataObjectV52.CDevice = New DRADEVIO.bt.psa.v4.DataObjectV52.CDevice()

            dest.FWVersion = _Device.FWVersion
            dest.HostAddress = _Device.HostAddress
            dest.MacAddress = _Device.MacAddress
            dest.ModelName = _Device.ModelName
            dest.SysName = _Device.SysName
            dest.SysObjectId = _Device.SysObjectId

            Return dest

        End Function

        ''' <summary>
        ''' デバイスデータの変換を行う
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <returns>変換後オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatov52( _
            ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData, _
            ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
        ) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.CDeviceData

            Dim dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.CDeviceData = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.CDeviceData()

            ' アドレス
            dest.Address = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.CAddress()
            ' A V52 address object is always attached, even when the source has no address, so
            ' dest.Address is never Nothing in the result; the abbreviation list is filled only
            ' when both source levels exist.
            If source.Address IsNot Nothing AndAlso source.Address.AbbrCollection IsNot Nothing Then
                dest.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If

            ' 認証
            If source.Authentication IsNot Nothing Then
                dest.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.CAuthentication()
                ' Passing Nothing makes ConvertItem create the setting. ConvertItem reads
                ' source.Authentication.AuthSetting without checking it, so a V30 authentication
                ' must carry one. The user list conversion also takes the application option.
                dest.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                If source.Authentication.UserCollection IsNot Nothing Then
                    dest.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If source.Authentication.TrackCollection IsNot Nothing Then
                    dest.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return dest

        End Function

    End Class
End Namespace
