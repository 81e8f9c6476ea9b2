' Builds V34 device objects from V612 ones. DeviceToV34 copies the identifying fields of a device.
' DataDataToV34 rebuilds the address book and authentication data by passing each non-Nothing V612
' collection to the matching converter in the Address and UserAuth namespaces and storing what it
' returns. Both functions return a newly created V34 object.
Namespace V612toV34
Public Class CConvertDevice

    ''' <summary>
    ''' デバイスの情報を格納した記憶域に、V34で公開している内容と同じ情報を保持させる
    ''' </summary>
    ''' <param name="_Device">デバイスの情報を格納した記憶域(変換前)</param>
    ''' <returns>デバイスの情報を格納した記憶域(変換後)</returns>
    ''' <remarks></remarks>
    Public Shared Function DeviceToV34(ByVal _Device As DataObjectV612.CDevice) As DataObjectV34.CDevice

        ' Only the six fields below are carried over; every other member keeps whatever the V34
        ' constructor gives it.
        Dim deviceV34 As New DataObjectV34.CDevice

        With deviceV34

            .FWVersion = _Device.FWVersion
            .HostAddress = _Device.HostAddress
            .MacAddress = _Device.MacAddress
            .ModelName = _Device.ModelName
            .SysName = _Device.SysName
            .SysObjectId = _Device.SysObjectId

            ' Assigning to the function name sets the return value, and the function ends right
            ' after, so this new object is what the caller gets.
            DeviceToV34 = deviceV34

        End With

    End Function

    ''' <summary>
    ''' 複数の記憶域のコレクションに、V34で公開している内容と同じ情報を保持させる
    ''' </summary>
    ''' <param name="_DeviceData">デバイスデータの記憶域(変換前)</param>
    ''' <param name="_AppOption">記憶すべき複数の情報を格納した記憶域</param>
    ''' <returns>デバイスデータの記憶域(変換後)</returns>
    ''' <remarks></remarks>
    Public Shared Function DataDataToV34(ByVal _DeviceData As DataObjectV612.Device.CDeviceData, ByVal _AppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV34.Device.CDeviceData

        ' The result always gets a new Address object, even when the V612 data has none, whereas
        ' Authentication is created only when the V612 data has it.
        Dim deviceDataV34 As New DataObjectV34.Device.CDeviceData

        With deviceDataV34

            ' アドレス帳
            .Address = New DataObjectV34.Device.CAddress
            ' UserBox
            'V34では非対応
            If _DeviceData.Address IsNot Nothing Then
                ' アドレス帳 @個人
                If _DeviceData.Address.AbbrCollection IsNot Nothing Then
                    ' Each address collection is converted only when present; a missing one leaves
                    ' that member as the new CAddress sets it.
                    .Address.AbbrCollection = V612toV34.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
                End If
                ' アドレス帳 @グループ
                If _DeviceData.Address.GroupAbbrCollection IsNot Nothing Then
                    .Address.GroupAbbrCollection = V612toV34.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
                End If
                ' アドレス帳 @プログラム
                If _DeviceData.Address.ProgramKeyCollection IsNot Nothing Then
                    .Address.ProgramKeyCollection = V612toV34.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
                End If
            End If

            ' 認証情報
            If (_DeviceData.Authentication IsNot Nothing) Then
                .Authentication = New DataObjectV34.Device.CAuthentication

                'BulkFunctionConvertUserSelectモードの判定とユーザー・トラック情報設定
                Dim flagBulk As Boolean = _AppOption.BulkFunctionConvertUserSelect

                '認証設定
                .Authentication.AuthSetting = V612toV34.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing, flagBulk)

                ' 認証情報 User
                If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
                    ' The user conversion gets the whole AppOption, while AuthSetting above gets
                    ' only the BulkFunctionConvertUserSelect flag, which ConvertItem uses to
                    ' resolve a "UserSelect" track type. It is given Nothing as dest, so a fresh
                    ' CAuthSetting is built. _AppOption and the source AuthSetting must therefore
                    ' exist whenever Authentication does.
                    .Authentication.UserCollection = V612toV34.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, _AppOption)
                End If

                ' 認証情報 Track
                If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
                    .Authentication.TrackCollection = V612toV34.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection)
                End If
            End If

            DataDataToV34 = deviceDataV34

        End With

    End Function


End Class
End Namespace
