' Converts device records from the V322 data objects into newly built V521 objects. DevicetoV521
' copies the identifying fields one to one. DataDatatoV521 builds the device data and passes its
' address and authentication parts to the per-type converters in Address and UserAuth. It passes
' the application option on to the user converter and the monochrome flag on to the track
' converter.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V322toV521

    '*********************************************************************************************
    ' クラス名
    '
    ' 機能：装置情報変換クラス
    '*********************************************************************************************
    Public Class CConvertDevice

        ''' <summary>
        ''' 装置情報を現バージョンに変換する
        ''' </summary>
        ''' <param name="_Device">前バージョンの装置情報</param>
        ''' <returns>現バージョンの装置情報</returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV521(ByVal _Device As DataObjectV322.CDevice) As DataObjectV521.CDevice
            ' Each field is copied by plain assignment, so _Device must not be Nothing or the
            ' first read throws.
            Dim objDevice As New DataObjectV521.CDevice()
            objDevice.FWVersion = _Device.FWVersion
            objDevice.HostAddress = _Device.HostAddress
            objDevice.MacAddress = _Device.MacAddress
            objDevice.ModelName = _Device.ModelName
            objDevice.SysName = _Device.SysName
            objDevice.SysObjectId = _Device.SysObjectId
            Return objDevice
        End Function

        ''' <summary>
        ''' 装置データを現バージョンに変換する
        ''' </summary>
        ''' <param name="source">前バージョンの装置データ</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <param name="IsMonochrome">モノクロ機かどうか</param>
        ''' <returns>現バージョンの装置データ</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV521(ByVal source As DataObjectV322.Device.CDeviceData, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV521.Device.CDeviceData
            Dim objDeviceData As New DataObjectV521.Device.CDeviceData()
            ' The Address object is always created, even when the source has none, so callers get
            ' a non-null Address whose AbbrCollection stays unset when the source lacks one.
            objDeviceData.Address = New DataObjectV521.Device.CAddress()
            If source.Address IsNot Nothing AndAlso source.Address.AbbrCollection IsNot Nothing Then
                objDeviceData.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
            End If
            ' Authentication is created only when the source has it; otherwise it stays as the new
            ' CDeviceData leaves it.
            If source.Authentication IsNot Nothing Then
                objDeviceData.Authentication = New DataObjectV521.Device.CAuthentication()
                ' Passing Nothing as dest makes ConvertItem create a new CAuthSetting and return
                ' it.
                objDeviceData.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing)
                ' Each collection is converted only when present in the source, so a missing list
                ' stays unset rather than becoming an empty one.
                If source.Authentication.UserCollection IsNot Nothing Then
                    objDeviceData.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If
                If source.Authentication.TrackCollection IsNot Nothing Then
                    objDeviceData.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection, IsMonochrome)
                End If
            End If
            Return objDeviceData
        End Function

    End Class

End Namespace
