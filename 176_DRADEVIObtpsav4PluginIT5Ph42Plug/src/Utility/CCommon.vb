' Resets and repairs the settings held in a CDevice and its device data. SettingDefaultCollection
' applies default values to the program key, track, user and admin settings of the main data, and
' to the program keys and users of the VLAN data. AllValidator corrects values by running a track
' pass and then a user pass on the given device data, followed by a user pass on the VLAN data of
' the device. CheckDefaultData compares one stored address entry, one one-touch entry and one
' program key against freshly built objects and reports each difference in a message box.
Namespace Utility

    Public Class CCommon

        Public Shared Sub SettingDefaultCollection(ByRef objDevice As DataObjectV613.CDevice, ByVal IsA4Device As Boolean)

            With objDevice

                ' IsA4Device reaches only the two program key calls; tracks, users and admin
                ' settings get the same defaults for every device.
                CProgramKey.SettingDefaultCollection(.DeviceData.Address.ProgramKeyCollection, IsA4Device)

                'トラック

                CTrack.SettingDefaultCollection(.DeviceData.Authentication.TrackCollection)

                'ユーザー

                CUser.SettingDefaultCollection(.DeviceData.Authentication.UserCollection)

                'システム

                CAdmin.SettingDefaultCollection(.DeviceData.DeviceAdminSetting)

                ' The VLAN data gets only program key and user defaults here; its tracks and admin
                ' settings are left as they are.
                CProgramKey.SettingDefaultCollection(.DeviceDataVLAN.Address.ProgramKeyCollection, IsA4Device)

                CUser.SettingDefaultCollection(.DeviceDataVLAN.Authentication.UserCollection)

            End With

        End Sub

        ''' <summary>
        ''' 設定の不具合値を補正する
        ''' </summary>
        ''' <param name="objDeviceData"></param>
        ''' <param name="objDeviceInfo"></param>
        ''' <remarks></remarks>
        Public Shared Sub AllValidator(ByRef objDeviceData As DataObjectV613.Device.CDeviceData, ByVal objDeviceInfo As DataObjectV613.CDevice)

            ' Tracks are validated before users, and the user pass receives the same
            ' TrackCollection, so it works on that collection after the track pass has run. Both
            ' passes also take the matching DeviceDataB02 collection of objDeviceInfo as an extra
            ' input.
            With objDeviceData

                '-->トラック
                CTrack.AllValidator(.Authentication.AuthSetting, _
                                    .DeviceAdminSetting.PermanentSetting.Security, _
                                    .Authentication.TrackCollection, _
                                    objDeviceInfo.DeviceDataB02.Authentication.TrackCollection, _
                                    objDeviceInfo.IsMonoMachine)

                '-->ユーザー
                CUser.AllValidator(.Authentication.AuthSetting, _
                                                 .DeviceAdminSetting.PermanentSetting.Security, _
                                                 .Authentication.TrackCollection, _
                                                 CUser.IsVisibleTrackSetting(objDeviceInfo), _
                                                 .Authentication.UserCollection, _
                                                 objDeviceInfo.DeviceDataB02.Authentication.UserCollection, _
                                                 .DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, _
                                                 objDeviceInfo.IsMonoMachine)

            End With

            With objDeviceInfo
                ' The VLAN user pass reuses the Security setting of objDeviceData rather than one
                ' from the VLAN data. It passes False where the main pass passes
                ' CUser.IsVisibleTrackSetting(objDeviceInfo).
                CUser.AllValidator(.DeviceDataVLAN.Authentication.AuthSetting, _
                                   objDeviceData.DeviceAdminSetting.PermanentSetting.Security, _
                                   .DeviceDataVLAN.Authentication.TrackCollection, _
                                   False, _
                                   .DeviceDataVLAN.Authentication.UserCollection, _
                                   .DeviceDataB02VLAN.Authentication.UserCollection, _
                                   .DeviceDataVLAN.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, _
                                   objDeviceInfo.IsMonoMachine)
            End With

        End Sub

        ''' <summary>
        ''' 操作パネルのデフォルト値を確認する
        ''' </summary>
        ''' <remarks></remarks>
        Public Shared Sub CheckDefaultData(ByVal objDeviceData As DataObjectV613.Device.CDeviceData)

            'アドレス帳1件
            Dim objChk As New DataObjectV613.Device.Address.CAbbr
            With objDeviceData.Address.AbbrCollection
                ' The new CAbbr is given the number and edit flag of entry 1999, so Equals can
                ' differ only on the remaining fields. The first test therefore shows whether the
                ' stored entry still holds the values a newly constructed object has.
                objChk.AbbrNo = .Item(1999).AbbrNo           'インデックスが一致するので
                objChk.EditFlag = .Item(1999).EditFlag       '編集フラグも共通だ！

                If Not objChk.Equals(.Item(1999)) Then
                    MsgBox("CAbbrのNewメソッドで違います")
                End If

                ' SetDefault(False) is applied to the same object, so the second test compares the
                ' stored entry with the object after both the constructor and SetDefault have run.
                objChk.SetDefault(False)
                If Not objChk.Equals(.Item(1999)) Then
                    MsgBox("CAbbrのSetDefaultメソッドで違います")
                End If

            End With

            'ワンタッチキー1件
            Dim objOneTouch As New DataObjectV613.Device.Address.CGroupAbbr
            With objDeviceData.Address.GroupAbbrCollection
                ' The same two-stage check is made for one-touch entry 99: first against the
                ' constructor values, then after SetDefault(False).
                objOneTouch.GroupAbbrNo = .Item(99).GroupAbbrNo
                objOneTouch.EditFlag = .Item(99).EditFlag

                If Not objOneTouch.Equals(.Item(99)) Then
                    MsgBox("CGroupAbbrのNewメソッドで違います")
                End If

                objOneTouch.SetDefault(False)
                If Not objOneTouch.Equals(.Item(99)) Then
                    MsgBox("CGroupAbbrのSetDefaultメソッドで違います")
                End If

            End With

            'ファンクションキー1件
            Dim objPgmKey As New DataObjectV613.Device.Address.CProgramKey
            With objDeviceData.Address.ProgramKeyCollection
                ' The same check is made for program key 99. The method changes no data; its only
                ' effect is one message box for each test that fails, up to six in total.
                objPgmKey.KeyNo = .Item(99).KeyNo
                objPgmKey.EditFlag = .Item(99).EditFlag

                If Not objPgmKey.Equals(.Item(99)) Then
                    MsgBox("CProgramKeyのNewメソッドで違います")
                End If

                objPgmKey.SetDefault(False)
                If Not objPgmKey.Equals(.Item(99)) Then
                    MsgBox("CProgramKeyのSetDefaultメソッドで違います")
                End If


            End With

        End Sub

    End Class

End Namespace
