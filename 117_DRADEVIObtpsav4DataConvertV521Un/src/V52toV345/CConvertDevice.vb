' Builds new DataObjectV521 device objects from existing ones of the same model. DeviceToV52
' copies only the device's identification fields. DataDataToV52 copies the address book and
' authentication sections, handing each present sub-collection or setting to the converter classes
' of the V52toV345 namespace. Sections missing in the source stay at what a new object holds.
Namespace V52toV345
''' <summary>
''' デバイス情報セット時の追加処理
''' </summary>
Public Class CConvertDevice
    ''' <summary>
    ''' CDeviceDataデータ用コンバータ
    ''' </summary>
    ''' <param name="_Device">処理データ</param>
    ''' <returns>処理結果データ</returns>
    Public Shared Function DeviceToV52(ByVal _Device As DataObjectV521.CDevice) As DataObjectV521.CDevice
        ' Only the six identification fields are carried over; every other member of the result
        ' keeps the value a new CDevice starts with.
        Dim interConverDeviceV31 As New DataObjectV521.CDevice

        With interConverDeviceV31
            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId
        End With

        Return interConverDeviceV31
    End Function

    ''' <summary>
    ''' バージョンアップ試験未実施項目です。
    ''' </summary>
    Public Shared Function DataDataToV52(ByVal _DeviceData As DataObjectV521.Device.CDeviceData, _
                                         ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV521.Device.CDeviceData
        Dim interConverDeviceV31 As New DataObjectV521.Device.CDeviceData

        With interConverDeviceV31

            ' Address is created even when the source has none, so the result always holds an
            ' address object, empty in that case; each collection is converted only when it is
            ' present.
            .Address = New DataObjectV521.Device.CAddress

            If _DeviceData.Address IsNot Nothing Then
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    .Address.AbbrCollection = V52toV345.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If

                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    .Address.GroupAbbrCollection = V52toV345.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If

                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    .Address.ProgramKeyCollection = V52toV345.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            If _DeviceData.Authentication IsNot Nothing Then
                .Authentication = New DataObjectV521.Device.CAuthentication

                '-------------------------
                '2009.02.16　CLT対応　追加
                '-------------------------
                Dim chk As Boolean
                ' This option decides how ConvertItem maps a track type of UserSelect: True gives
                ' OnWithUserAuthentication, False gives None. _AppOption is read here, so it must
                ' be set whenever the source has Authentication.
                chk = _AppOption.BulkFunctionConvertUserSelect

                ' Passing Nothing as dest makes ConvertItem build a fresh AuthSetting instead of
                ' writing into an existing one.
                .Authentication.AuthSetting = V52toV345.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, chk)

                If _DeviceData.Authentication.UserCollection IsNot Nothing Then
                    .Authentication.UserCollection = V52toV345.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                If _DeviceData.Authentication.TrackCollection IsNot Nothing Then
                    .Authentication.TrackCollection = V52toV345.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If

            End If

        End With

        Return interConverDeviceV31
    End Function


End Class
End Namespace
