' Gathers shared operations on a device data object, each handing part of that object to the class
' that owns it. SettingDefaultCollection resets the program key, track, user and admin parts to
' their defaults. AllValidator adjusts tracks first and then users, giving the user step the track
' collection it has just adjusted plus the matching collections from the device info's B02 data.
' CheckDefaultData is a debugging aid that compares stored entries against freshly built and reset
' objects and reports any difference in a message box.
Namespace Utility
    Public Class CCommon
#Region "コンストラクタ"
        Public Sub New()
        End Sub
#End Region

#Region "変換処理委譲(DeviceData)"
        ''' <summary>
        ''' 各商品固有の機能に関するデータのコレクションをデフォルトにする
        ''' </summary>
        ''' <param name="objDeviceData"></param>
        ''' <remarks></remarks>
        Public Shared Sub SettingDefaultCollection(ByRef objDeviceData As DataObjectV401.Device.CDeviceData)
            ' Each helper gets only its own part of the device data, a collection or the admin
            ' setting, not the whole object.
            With objDeviceData
                CProgramKey.SettingDefaultCollection(.Address.ProgramKeyCollection)
                CTrack.SettingDefaultCollection(.Authentication.TrackCollection)
                CUser.SettingDefaultCollection(.Authentication.UserCollection)
                CAdmin.SettingDefaultCollection(.DeviceAdminSetting)                                                        'デフォルト value　を設定

            End With
        End Sub
#End Region

#Region "委譲(DeviceData)"
        ''' <summary>
        ''' 情報すべてのValidationを行ってくれます
        ''' </summary>
        ''' <param name="objDeviceData"></param>
        ''' <remarks></remarks>
        Public Shared Sub AllValidator(ByRef objDeviceData As DataObjectV401.Device.CDeviceData _
                                       , ByVal objDeviceInfo As DataObjectV401.CDevice)
            With objDeviceData
                '事前にTrackを調整
                CTrack.AllValidator( _
                    .Authentication.AuthSetting, _
                    .DeviceAdminSetting.PermanentSetting.Security, _
                    .Authentication.TrackCollection, _
                    objDeviceInfo.DeviceDataB02.Authentication.TrackCollection)

                ' Users are checked against the auth setting, the security setting, whether the
                ' device info shows track settings, the permanent auth-device setting and the B02
                ' user collection of the device info.
                CUser.AllValidator( _
                    .Authentication.AuthSetting, _
                    .DeviceAdminSetting.PermanentSetting.Security, _
                    .Authentication.TrackCollection, _
                    CUser.IsVisibleTrackSetting(objDeviceInfo), _
                    .Authentication.UserCollection, _
                    objDeviceInfo.DeviceDataB02.Authentication.UserCollection, _
                    .DeviceAdminSetting.PermanentSetting.AuthDeviceSetting) '権限の調整
            End With
        End Sub
#End Region

        ''' <summary>
        ''' NewメソッドとSetDefaultメソッドの比較(主にデバッグ用に使って下さい）
        ''' </summary>
        ''' <param name="objDeviceData">チェックする情報</param>
        ''' <remarks></remarks>
        Public Shared Sub CheckDefaultData(ByVal objDeviceData As DataObjectV401.Device.CDeviceData)
            Dim Index As Integer
            Dim objAbbr As New DataObjectV401.Device.Address.CAbbr
            Dim objGroupAbbr As DataObjectV401.Device.Address.CGroupAbbr
            Dim objDestinationKey As DataObjectV401.Device.Address.CProgramKey
            With objDeviceData.Address.AbbrCollection
                ' One fixed entry is sampled in each collection: 1999 here, and 99 for group
                ' abbreviations and program keys, so each collection must hold an item at that
                ' index.
                Index = 1999 'チェックするIndex
                ' Only the number and the edit flag are copied from the stored entry, so any
                ' difference Equals still finds comes from the defaults the constructor sets.
                objAbbr.AbbrNo = .Item(Index).AbbrNo
                objAbbr.EditFlag = .Item(Index).EditFlag
                If Not objAbbr.Equals(.Item(Index)) Then
                    ' MsgBox stops the run for each mismatch, so this check suits debugging
                    ' sessions only.
                    MsgBox("CAbbrのNewメソッドで違います")
                End If

                ' SetDefault(False) is applied to the same object, which is then compared again,
                ' so a second message points at SetDefault rather than at the constructor.
                objAbbr.SetDefault(False)
                If Not objAbbr.Equals(.Item(Index)) Then
                    MsgBox("CAbbrのSetDefaultメソッドで違います")
                End If

            End With
            objGroupAbbr = New DataObjectV401.Device.Address.CGroupAbbr
            With objDeviceData.Address.GroupAbbrCollection
                Index = 99
                objGroupAbbr.GroupAbbrNo = .Item(Index).GroupAbbrNo
                objGroupAbbr.EditFlag = .Item(Index).EditFlag
                If Not objGroupAbbr.Equals(.Item(Index)) Then
                    MsgBox("CGroupAbbrのNewメソッドで違います")
                End If

                objGroupAbbr.SetDefault(False)
                If Not objGroupAbbr.Equals(.Item(Index)) Then
                    MsgBox("CGroupAbbrのSetDefaultメソッドで違います")
                End If

            End With

            objDestinationKey = New DataObjectV401.Device.Address.CProgramKey
            With objDeviceData.Address.ProgramKeyCollection
                Index = 99
                objDestinationKey.KeyNo = .Item(Index).KeyNo
                objDestinationKey.EditFlag = .Item(Index).EditFlag
                If Not objDestinationKey.Equals(.Item(Index)) Then
                    MsgBox("CProgramKeyのNewメソッドで違います")
                End If

                objDestinationKey.SetDefault(False)
                If Not objDestinationKey.Equals(.Item(Index)) Then
                    MsgBox("CProgramKeyのSetDefaultメソッドで違います")
                End If

            End With

        End Sub

    End Class

End Namespace
