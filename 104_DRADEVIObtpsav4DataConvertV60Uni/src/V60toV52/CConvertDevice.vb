' Builds V52 device objects from V60 ones. DeviceToV52 copies six identity fields. DataDataToV52
' rebuilds the address book and authentication data by handing each V60 collection that is present
' to the matching converter in the Address and UserAuth namespaces. The application options and
' the monochrome flag passed in are forwarded to those converters, which use them to choose target
' values.
Imports V60 = DRADEVIO.bt.psa.v4.DataObjectV60
Imports V52 = DRADEVIO.bt.psa.v4.DataObjectV52
Imports selritia2 = DRADEVIO.bt.psa.v2

Namespace V60toV52

    Public Class CConvertDevice

        ''' <summary>
        ''' デバイス情報をV52へ変換
        ''' </summary>
        ''' <param name="_Device"></param>
        ''' <returns></returns>
        ''' <remarks>更新履歴　2012.02.23 ﾃﾞﾊﾞｲｽx.5対応</remarks>
        Public Shared Function DeviceToV52(_Device As V60.CDevice) As V52.CDevice
            ' The result is always a new V52 object. The source is only read and must not be
            ' Nothing.
            Dim _Result As New V52.CDevice()

            '■プロパティ設定
            With _Result
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return _Result

        End Function


        ''' <summary>
        ''' デバイスデータをデバイスへ変換
        ''' </summary>
        ''' <param name="_DeviceData"></param>
        ''' <returns></returns>
        ''' <remarks>更新履歴　2012.02.23 ﾃﾞﾊﾞｲｽx.5対応</remarks>
        Public Shared Function DataDataToV52(_DeviceData As V60.Device.CDeviceData, _AppOption As selritia2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                             IsMonochrome As Boolean) As V52.Device.CDeviceData
            Dim _Result As New V52.Device.CDeviceData()

            '■要素の作成
            _Result.Address = New V52.Device.CAddress()

            ' The V52 address container above is created even when the source has no address, so
            ' callers always get a non-Nothing Address. Collections missing from the source stay
            ' unset.
            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    _Result.Address.AbbrCollection = Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    _Result.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    _Result.Address.ProgramKeyCollection = Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' Unlike Address, Authentication is left Nothing when the source has none.
            If _DeviceData.Authentication IsNot Nothing Then
                _Result.Authentication = New V52.Device.CAuthentication()
                ' This option value reaches CAuthSetting.ConvertItem as its IsNeedTrack argument,
                ' where it decides whether a "UserSelect" track type becomes
                ' "OnWithUserAuthentication" or "None". Passing Nothing as dest makes that method
                ' create the V52 setting.
                Dim convertTrueToVariable As Boolean = _AppOption.BulkFunctionConvertUserSelect 'ファンクション制限機能の変換先の値でオプション格納時に使用する定数
                _Result.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, convertTrueToVariable)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    _Result.Authentication.UserCollection = UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    ' The monochrome flag is passed only to the track conversion, together with
                    ' the application options.
                    _Result.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, _AppOption, IsMonochrome)
                End If

            End If

            Return _Result
        End Function
    End Class
End Namespace
