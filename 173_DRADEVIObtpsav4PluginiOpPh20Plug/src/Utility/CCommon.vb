' Device-wide helpers that hand work out to per-area utility classes. SettingDefaultCollection
' passes the program key, track, user and administrator data of one device to their helpers, and
' AllValidator validates tracks and then users against the auth setting and the security level.
' CheckDefaultData is a consistency check: it compares one stored item in each of three address
' collections with a freshly built object and reports each mismatch in a message box.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV34
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common


Namespace Utility

    Public Class CCommon

        'デバイスのデータをコレクションのデフォルト値で初期化する
        '(すべてにDefault値を設定する)
        'メソッドとイベントハンドラで呼ぶ
        Public Shared Sub SettingDefaultCollection(ByRef objDeviceData As Device.CDeviceData)
            ' The device data object itself is not replaced even though it is passed ByRef; only
            ' its members are handed on.
            With objDeviceData
                'Abbr
                CProgramKey.SettingDefaultCollection(.Address.ProgramKeyCollection)

                'Trackの設定　データ設定時、一覧設定時などに呼び出す
                CTrack.SettingDefaultCollection(.Authentication.TrackCollection)

                'Userの設定　データ設定時、一覧設定時などに呼び出す
                CUser.SettingDefaultCollection(.Authentication.UserCollection)

                '管理者情報
                CAdmin.SettingDefaultCollection(.DeviceAdminSetting)
            End With

        End Sub

        ''' <summary>
        ''' 入力検証
        ''' </summary>
        ''' <param name="objDeviceData"></param>
        ''' <remarks>入力検証時　 EX.OK情報、取り込み時</remarks>
        Public Shared Sub AllValidator(ByRef objDeviceData As Device.CDeviceData, ByVal objDeviceInfo As CDevice)
            With objDeviceData
                ' Tracks are validated before users. The user pass receives the same track
                ' collection, the visibility flag from CUser.IsVisibleTrackSetting and the
                ' device's DeviceDataB02 user collection.
                CTrack.AllValidator(.Authentication.AuthSetting, .DeviceAdminSetting.PermanentSetting.Security, .Authentication.TrackCollection, objDeviceInfo.DeviceDataB02.Authentication.TrackCollection)
                CUser.AllValidator(.Authentication.AuthSetting, .DeviceAdminSetting.PermanentSetting.Security, .Authentication.TrackCollection, CUser.IsVisibleTrackSetting(objDeviceInfo), .Authentication.UserCollection, objDeviceInfo.DeviceDataB02.Authentication.UserCollection, .DeviceAdminSetting.PermanentSetting.AuthDeviceSetting)
            End With


        End Sub

        ''' <summary>
        ''' Requires an item at index 1999 in AbbrCollection and at index 99 in the other two
        ''' collections.
        ''' </summary>
        Public Shared Sub CheckDefaultData(ByVal objDeviceData As Device.CDeviceData)
            Dim objCheck As DataObjectV34.Device.Address.CAbbr
            Dim objGroup As DataObjectV34.Device.Address.CGroupAbbr
            Dim objKey As Address.CProgramKey
            Dim intCount As Integer

            '初期値の確認 Abbr
            objCheck = New DataObjectV34.Device.Address.CAbbr
            With objDeviceData.Address.AbbrCollection
                intCount = 1999
                ' Number and EditFlag are copied from the stored item, so the Equals comparison
                ' checks only the remaining fields against a new object's initial values.
                objCheck.AbbrNo = .Item(intCount).AbbrNo
                objCheck.EditFlag = .Item(intCount).EditFlag

                If objCheck.Equals(.Item(intCount)) = False Then
                    MsgBox("CAbbrのNewメソッドで違います")
                End If

                ' A second comparison after SetDefault(False) checks that the stored item also
                ' matches the reset values; each mismatch shows its own message box.
                objCheck.SetDefault(False)

                If objCheck.Equals(.Item(intCount)) = False Then
                    MsgBox("CAbbrのSetDefaultメソッドで違います")
                End If
            End With

            '初期値の確認 Group
            objGroup = New DataObjectV34.Device.Address.CGroupAbbr
            With objDeviceData.Address.GroupAbbrCollection
                intCount = 99
                objGroup.GroupAbbrNo = .Item(intCount).GroupAbbrNo
                objGroup.EditFlag = .Item(intCount).EditFlag

                If objGroup.Equals(.Item(intCount)) = False Then
                    MsgBox("CGroupAbbrのNewメソッドで違います")
                End If

                objGroup.SetDefault(False)

                If objGroup.Equals(.Item(intCount)) = False Then
                    MsgBox("CGroupAbbrのSetDefaultメソッドで違います")
                End If
            End With


            '初期値の確認 Key
            objKey = New Address.CProgramKey
            With objDeviceData.Address.ProgramKeyCollection
                intCount = 99
                objKey.KeyNo = .Item(intCount).KeyNo
                objKey.EditFlag = .Item(intCount).EditFlag

                If objKey.Equals(.Item(intCount)) = False Then
                    MsgBox("CProgramKeyのNewメソッドで違います")
                End If

                objKey.SetDefault(False)

                If objKey.Equals(.Item(intCount)) = False Then
                    MsgBox("CProgramKeyのSetDefaultメソッドで違います")
                End If
            End With
        End Sub

    End Class
End Namespace
