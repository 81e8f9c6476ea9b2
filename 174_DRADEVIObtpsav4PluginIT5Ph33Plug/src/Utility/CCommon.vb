' Prepares and checks a device data object. SettingDefaultCollection hands the program keys,
' tracks, users and admin setting to each type's own default routine. AllValidator checks tracks
' first and then users; both read the data's auth setting and security together with collections
' from the CDevice's B02 data. CheckDefaultData builds new address objects and compares each with
' a stored entry, showing a message box for each mismatch.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV67.CDevice

Namespace Utility
    Public Class CCommon

        ''' <summary>
        ''' デフォルトコレクションを設定する
        ''' </summary>
        ''' <param name="objDeviceData">取得デバイス情報</param>
        Public Shared Sub SettingDefaultCollection(ByRef objDeviceData As CDeviceData, IsA4Device As Boolean)
            With objDeviceData

                'ディスティネーション設定
                CProgramKey.SettingDefaultCollection(.Address.ProgramKeyCollection, IsA4Device)

                '認証情報
                CTrack.SettingDefaultCollection(.Authentication.TrackCollection)
                CUser.SettingDefaultCollection(.Authentication.UserCollection)

                '管理者設定
                CAdmin.SettingDefaultCollection(.DeviceAdminSetting)

            End With
        End Sub

        ''' <summary>
        ''' バリデーターをすべて実行する
        ''' </summary>
        Public Shared Sub AllValidator(ByRef objDeviceData As CDeviceData, _
                                objDeviceInfo As DataObjectV67.CDevice)
            ' Both validators compare this object's collections with the CDevice's DeviceDataB02
            ' collections and also get IsMonoMachine; users get the track collection and a
            ' track-visibility flag from CUser.IsVisibleTrackSetting.
            With objDeviceData

                'トラック
                CTrack.AllValidator(.Authentication.AuthSetting, _
                                    .DeviceAdminSetting.PermanentSetting.Security, _
                                    .Authentication.TrackCollection, _
                                    objDeviceInfo.DeviceDataB02.Authentication.TrackCollection, _
                                    objDeviceInfo.IsMonoMachine)

                'ユーザー
                CUser.AllValidator(.Authentication.AuthSetting, _
                                    .DeviceAdminSetting.PermanentSetting.Security, _
                                    .Authentication.TrackCollection, _
                                    CUser.IsVisibleTrackSetting(objDeviceInfo), _
                                    .Authentication.UserCollection, _
                                    objDeviceInfo.DeviceDataB02.Authentication.UserCollection, _
                                    .DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, _
                                    objDeviceInfo.IsMonoMachine)


            End With
        End Sub

        ''' <summary>
        ''' デフォルトデータに設定値を設定する
        ''' </summary>
        Public Shared Sub CheckDefaultData(objDeviceData As CDeviceData)
            ' One index variable is reused, and it is set before each collection is checked.
            Dim intIndex As Integer

            '確認用に宣言

            '宛先情報 個別
            Dim objAbbr As Address.CAbbr = New Address.CAbbr
            With objDeviceData.Address.AbbrCollection
                ' Entry 1999 of the individual address collection is the one compared.
                intIndex = 1999
                ' AbbrNo and EditFlag are copied from the stored entry, so Equals can fail only on
                ' the other fields.
                objAbbr.AbbrNo = .Item(intIndex).AbbrNo
                objAbbr.EditFlag = .Item(intIndex).EditFlag

                ' A mismatch here means a newly constructed CAbbr differs from the stored entry.
                If objAbbr.Equals(.Item(intIndex)) = False Then
                    MsgBox("CAbbrのNewメソッドで違います")
                End If

                ' The same object is compared again after SetDefault(False), which tests the reset
                ' path as a second case.
                objAbbr.SetDefault(False)
                If objAbbr.Equals(.Item(intIndex)) = False Then
                    MsgBox("CAbbrのSetDefaultメソッドで違います")
                End If
            End With

            '宛先情報 グループ
            Dim objGroupAbbr As Address.CGroupAbbr = New Address.CGroupAbbr
            With objDeviceData.Address.GroupAbbrCollection
                ' Entry 99 is compared for group addresses, with the same copy, compare, reset and
                ' compare steps.
                intIndex = 99
                objGroupAbbr.GroupAbbrNo = .Item(intIndex).GroupAbbrNo
                objGroupAbbr.EditFlag = .Item(intIndex).EditFlag
                If objGroupAbbr.Equals(.Item(intIndex)) = False Then
                    MsgBox("CGroupAbbrのNewメソッドで違います")
                End If

                objGroupAbbr.SetDefault(False)
                If objGroupAbbr.Equals(.Item(intIndex)) = False Then
                    MsgBox("CGroupAbbrのSetDefaultメソッドで違います")
                End If
            End With

            'プログラムキー
            Dim objProgramKey As DataObjectV67.Device.Address.CProgramKey = New DataObjectV67.Device.Address.CProgramKey
            With objDeviceData.Address.ProgramKeyCollection
                ' Entry 99 of the program key collection is checked in the same way.
                intIndex = 99
                objProgramKey.KeyNo = .Item(intIndex).KeyNo
                objProgramKey.EditFlag = .Item(intIndex).EditFlag
                If objProgramKey.Equals(.Item(intIndex)) = False Then
                    MsgBox("CProgramKeyのNewメソッドで違います")
                End If

                objProgramKey.SetDefault(False)
                If objProgramKey.Equals(.Item(intIndex)) = False Then
                    MsgBox("CProgramKeyのSetDefaultメソッドで違います")
                End If
            End With

        End Sub
    End Class
End Namespace
