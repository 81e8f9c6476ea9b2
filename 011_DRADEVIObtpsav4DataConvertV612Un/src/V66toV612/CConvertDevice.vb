' Assembles the top-level v612 device objects. DevicetoV612 copies six identity fields of a device
' that is already v612 into a fresh instance. DataDatatoV612 walks the v66 device data and
' delegates each address book part and each user authentication part to the matching converter in
' the Address and UserAuth namespaces. It skips any collection that is Nothing in the source.
Imports v66 = DRADEVIO.bt.psa.v4.DataObjectV66
Imports v612 = DRADEVIO.bt.psa.v4.DataObjectV612

Namespace V66toV612
Public Class CConvertDevice

    Public Shared Function DevicetoV612(ByVal _Device As v612.CDevice) As v612.CDevice

#Region "デバイス"

        Dim MData As v612.CDevice = _Device
        ' A new device is returned and the input object is not modified; fields other than the six
        ' listed are left at the new object's defaults.
        Dim Responce As New v612.CDevice

        With Responce
            .FWVersion = MData.FWVersion
            .HostAddress = MData.HostAddress
            .MacAddress = MData.MacAddress
            .ModelName = MData.ModelName
            .SysName = MData.SysName
            .SysObjectId = MData.SysObjectId
        End With

        Return Responce

#End Region

    End Function


#Region "デバイス設定内容"

    Public Shared Function DataDatatoV612(ByVal _DeviceData As v66.Device.CDeviceData, ByVal _AppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As v612.Device.CDeviceData

        Dim Data As v66.Device.CDeviceData = _DeviceData
        Dim Responce As New v612.Device.CDeviceData

        ' Address is always created, so the result has an Address object even when the source has
        ' none; each of its collections stays unset when the matching source collection is
        ' missing.
        Responce.Address = New v612.Device.CAddress

        'アドレス帳
        If Not Data.Address Is Nothing Then

            'アドレス帳（短縮）
            If Not Data.Address.AbbrCollection Is Nothing Then
                Responce.Address.AbbrCollection = Address.CAbbr.CreateCollection(Data.Address.AbbrCollection)
            End If

            'アドレス帳（グループ短縮）
            If Not Data.Address.GroupAbbrCollection Is Nothing Then
                Responce.Address.GroupAbbrCollection = Address.CGroupAbbr.Convert(Data.Address.GroupAbbrCollection)
            End If

            'アドレス帳（プログラム）
            If Not Data.Address.ProgramKeyCollection Is Nothing Then
                Responce.Address.ProgramKeyCollection = Address.CProgramKey.Convert(Data.Address.ProgramKeyCollection)
            End If

        End If

        ' Authentication, by contrast, is created only when the source has it and stays Nothing
        ' otherwise.
        If Not Data.Authentication Is Nothing Then

            Responce.Authentication = New v612.Device.CAuthentication

            ' This option decides how a UserSelect track type is mapped in
            ' CAuthSetting.ConvertItem: OnWithUserAuthentication when True, None when False.
            ' Nothing is passed as dest there, so a new setting is always built.
            Dim IsNeedTrack As Boolean = _AppOption.BulkFunctionConvertUserSelect

            'ユーザー認証設定
            Responce.Authentication.AuthSetting = UserAuth.CAuthSetting.ConvertItem(Data.Authentication.AuthSetting, Nothing, IsNeedTrack)

            'ユーザー認証ユーザーリスト
            If Not Data.Authentication.UserCollection Is Nothing Then
                Responce.Authentication.UserCollection = UserAuth.CUser.CreateCollection(Data.Authentication.UserCollection, _AppOption, IsMonochrome)
            End If

            'ユーザー認証トラックリスト
            If Not Data.Authentication.TrackCollection Is Nothing Then
                Responce.Authentication.TrackCollection = UserAuth.CTrack.CreateCollection(Data.Authentication.TrackCollection, IsMonochrome)
            End If

        End If

        Return Responce

    End Function

#End Region

End Class
End Namespace
