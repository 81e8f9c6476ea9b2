' Converts V30 device objects into their V53 counterparts. DevicetoV53 copies the six identity
' fields one to one. DataDatatoV53 builds the address and authentication sections by handing each
' sub-object to the converters in the Address and UserAuth namespaces. Those converters carry the
' option data and the monochrome flag further down, and the monochrome flag changes how
' public-user print permissions are mapped.
Namespace V30toV53
    ''' <summary>
    ''' 入力データから出力データへ変換するクラス
    ''' </summary>
    Public Class CConvertDevice

#Region "Methods"
        ''' <summary>
        ''' Deviceクラスの変換
        ''' </summary>
        ''' <param name="_Device">CDevice</param>
        ''' <returns>CDevice</returns>
        ''' <remarks>
        ''' DeviceinfoItem = 4.0.0.0 3.0.0.0 No.5
        ''' </remarks>
        Public Shared Function DevicetoV53(ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectV30.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV53.CDevice
            ' A new V53 object is always returned. Fields are read from the argument without a
            ' check, so a Nothing device raises an exception at the first read.
            Dim objRet As New DRADEVIO.bt.psa.v4.DataObjectV53.CDevice()

            'ファームウェアバージョンを取得する
            objRet.FWVersion = _Device.FWVersion
            '本体のホストアドレスを取得する
            objRet.HostAddress = _Device.HostAddress
            'MACアドレス
            objRet.MacAddress = _Device.MacAddress
            'モデル名を取得する
            objRet.ModelName = _Device.ModelName
            'システム名称を取得する
            objRet.SysName = _Device.SysName
            'システムＯＩＤを取得する
            objRet.SysObjectId = _Device.SysObjectId

            Return objRet
        End Function

        ''' <summary>
        ''' DeviceDataのV53変換用処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="oAppOption">添付Optionファイル</param>
        ''' <returns>CDeviceData</returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV53(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.CDeviceData, _
                                                 ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                                 ByVal IsMonochrome As Boolean _
                                                 ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData

            ' The Address section is always created, even when the source has none, so callers get
            ' a non-Nothing Address whose collection may be unset. Authentication, by contrast,
            ' stays unset when the source lacks it.
            Dim objRet As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.CDeviceData()

            objRet.Address = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.CAddress()
            If (Not source.Address Is Nothing) Then
                If (Not source.Address.AbbrCollection Is Nothing) Then
                    objRet.Address.AbbrCollection = Address.CAbbr.CreateCollection(source.Address.AbbrCollection)
                End If
            End If

            If (Not source.Authentication Is Nothing) Then
                objRet.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.CAuthentication()

                ' Nothing is passed as the target, so ConvertItem creates a fresh V53 setting.
                ' IsMonochrome decides whether public-user print, print-send and copy rights can
                ' become BlackOnly.
                objRet.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(source.Authentication.AuthSetting, Nothing, IsMonochrome)

                If (Not source.Authentication.UserCollection Is Nothing) Then
                    ' Only the user collection needs the option data; the track collection is
                    ' converted from the source alone.
                    objRet.Authentication.UserCollection = UserAuth.CUser.CreateCollection(source.Authentication.UserCollection, oAppOption)
                End If

                If (Not source.Authentication.TrackCollection Is Nothing) Then
                    objRet.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(source.Authentication.TrackCollection)
                End If
            End If

            Return objRet
        End Function

#End Region

    End Class

End Namespace
