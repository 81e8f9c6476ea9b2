' Converts device-level data from the V55 data objects into newly built V74 objects. DevicetoV74
' copies the device identity fields. DataDatatoV74 builds the address book and authentication
' sections by passing each sub-collection that is present to its V55toV74 converter. It forwards
' the caller's application option and monochrome flag to the authentication converters.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device

Namespace V55toV74
    Public Class CConvertDevice

#Region "メンバ関数"
        ''' <summary>
        ''' CDeviceデータ
        ''' </summary>
        ''' <param name="_Device">CDevice</param>
        ''' <returns>CDevice</returns>
        ''' <remarks></remarks>
        Public Shared Function DevicetoV74(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV55.CDevice) As DRADEVIO.bt.psa.v4.DataObjectV74.CDevice
            ' Only the six identity properties are copied. Everything else on the V74 device keeps
            ' its constructor defaults.
            Dim objDevice_New As New DRADEVIO.bt.psa.v4.DataObjectV74.CDevice
            With objDevice_New
                .FWVersion = _Device.FWVersion
                .HostAddress = _Device.HostAddress
                .MacAddress = _Device.MacAddress
                .ModelName = _Device.ModelName
                .SysName = _Device.SysName
                .SysObjectId = _Device.SysObjectId
            End With

            Return objDevice_New
        End Function
        ''' <summary>
        ''' デバイスデータ
        ''' </summary>
        ''' <param name="_DeviceData">デバイスデータ</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function DataDatatoV74(ByVal _DeviceData As DRADEVIO.bt.psa.v4.DataObjectV55.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.CDeviceData

            Dim DeviceData As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.CDeviceData
            '-----------------------------------------------
            ' アドレス帳
            '-----------------------------------------------
            DeviceData.Address = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.CAddress

            ' The V74 address object is created above even when the source has no address book, so
            ' callers always get one. Each sub-collection is converted only if the source has it,
            ' so a missing one leaves that member as the new CAddress supplies it and does not
            ' stop the others.
            If (Not _DeviceData.Address Is Nothing) Then

                '-----------------------------------------------
                ' 短縮宛先
                '-----------------------------------------------
                If (Not _DeviceData.Address.AbbrCollection Is Nothing) Then
                    DeviceData.Address.AbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V55toV74.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                '-----------------------------------------------
                ' グループ
                '-----------------------------------------------
                If (Not _DeviceData.Address.GroupAbbrCollection Is Nothing) Then
                    DeviceData.Address.GroupAbbrCollection = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V55toV74.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                '-----------------------------------------------
                ' プログラム宛先
                '-----------------------------------------------
                If (Not _DeviceData.Address.ProgramKeyCollection Is Nothing) Then
                    DeviceData.Address.ProgramKeyCollection = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V55toV74.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If

            End If

            '-----------------------------------------------
            '' ログイン用ユーザーデータ
            '-----------------------------------------------

            If (Not _DeviceData.Authentication Is Nothing) Then
                '' object生成
                DeviceData.Authentication = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.CAuthentication
                '' 設定
                Dim blOption As Boolean = _AppOption.BulkFunctionConvertUserSelect

                '' 認証共通情報
                DeviceData.Authentication.AuthSetting = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V55toV74.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, blOption)

                '' ユーザーコレクション
                If (Not _DeviceData.Authentication.UserCollection Is Nothing) Then
                    ' Above, AuthSetting is converted with a Nothing destination, so it is always
                    ' newly built. BulkFunctionConvertUserSelect becomes its IsNeedTrack flag,
                    ' which decides how a UserSelect track type is resolved. _AppOption and the
                    ' source AuthSetting are read without a check, so both must be set whenever
                    ' Authentication is. Users then receive the full option and the monochrome
                    ' flag.
                    DeviceData.Authentication.UserCollection = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V55toV74.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption, IsMonochrome)
                End If

                '' トラックコレクション
                If (Not _DeviceData.Authentication.TrackCollection Is Nothing) Then
                    ' Tracks receive only the monochrome flag. When the source Authentication is
                    ' Nothing, this whole block is skipped and the result's Authentication stays
                    ' as the CDeviceData constructor left it.
                    DeviceData.Authentication.TrackCollection = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V55toV74.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
                End If
            End If

            Return DeviceData
        End Function
#End Region
    End Class
End Namespace
