' Device-wide steps on a CDeviceData. Defaults are filled by delegating each collection to its own
' utility class. AllValidator validates tracks and then users, also passing the matching
' collections from the device info's DeviceDataB02. CheckDefaultData compares one entry in each of
' three address collections with freshly built objects and shows a message box on each mismatch.
#Region "インポートステートメント"

Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Constant
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library

#End Region
Namespace Utility
Public Class CCommon

    ''' <summary>
    ''' デフォルトデータ設定に関する処理
    ''' </summary>
    ''' <param name="objDeviceData"></param>
    ''' <remarks></remarks>
    Public Shared Sub SettingDefaultCollection(ByRef objDeviceData As CDeviceData)

        ' Defaults are filled in the order program keys, tracks, users, then the admin setting,
        ' each on a member of the same device data.
        With objDeviceData

            'アカウントトラック情報を取得する場合
            CProgramKey.SettingDefaultCollection(.Address.ProgramKeyCollection)
            CTrack.SettingDefaultCollection(.Authentication.TrackCollection)
            CUser.SettingDefaultCollection(.Authentication.UserCollection)

            CAdmin.SettingDefaultCollection(.DeviceAdminSetting)

        End With

    End Sub

    ''' <summary>
    ''' データを全項目チェックし、整合が合ってない場合はエラーフラグをたてる。
    ''' </summary>
    ''' <param name="objDeviceData"></param>
    ''' <remarks></remarks>
    Public Shared Sub AllValidator(ByRef objDeviceData As CDeviceData, ByVal objDeviceInfo As CDevice)

        With objDeviceData

            'アカウントトラック情報を取得する場合
            CTrack.AllValidator(.Authentication.AuthSetting, .DeviceAdminSetting.PermanentSetting.Security, .Authentication.TrackCollection, objDeviceInfo.DeviceDataB02.Authentication.TrackCollection)
            'アカウントトラック情報を設定可能かどうかも渡す。可能でない場合、現在登録してある情報は補わない。存在チェックは行う
            CUser.AllValidator(.Authentication.AuthSetting, .DeviceAdminSetting.PermanentSetting.Security, .Authentication.TrackCollection,
            CUser.IsVisibleTrackSetting(objDeviceInfo), .Authentication.UserCollection, objDeviceInfo.DeviceDataB02.Authentication.UserCollection, .DeviceAdminSetting.PermanentSetting.AuthDeviceSetting)

        End With

    End Sub

    ''' <summary>
    ''' デフォルト値チェック用のメソッド
    ''' </summary>
    ''' <param name="objDeviceData"></param>
    ''' <remarks></remarks>
    Public Shared Sub CheckDefaultData(ByVal objDeviceData As CDeviceData)
        Dim Index As Integer
        Dim objAbbr As New DataObjectV40.Device.Address.CAbbr
        With objDeviceData
            With .Address.AbbrCollection
                ' Only this single fixed index is checked, not the whole collection.
                Index = 1999
                ' The number and EditFlag are copied from the stored item so that Equals judges
                ' only the remaining fields against a newly constructed object.
                objAbbr.AbbrNo = .Item(Index).AbbrNo
                objAbbr.EditFlag = .Item(Index).EditFlag
                If objAbbr.Equals(.Item(Index)) = False Then
                    MsgBox("CAbbrのNewメソッドで違います")
                End If
                ' The same entry is tested again after SetDefault(False). Each mismatch shows its
                ' own message box, and execution continues.
                objAbbr.SetDefault(False)
                If objAbbr.Equals(.Item(Index)) = False Then
                    MsgBox("CAbbrのSetDefaultメソッドで違います")
                End If

            End With
            Dim objGroupAbbr As New DataObjectV40.Device.Address.CGroupAbbr
            With .Address.GroupAbbrCollection
                ' Same two-step check as for the abbreviation above, here at index 99.
                Index = 99
                objGroupAbbr.GroupAbbrNo = .Item(Index).GroupAbbrNo
                objGroupAbbr.EditFlag = .Item(Index).EditFlag
                If objGroupAbbr.Equals(.Item(Index)) = False Then
                    MsgBox("CGroupAbbrのNewメソッドで違います")
                End If
                objGroupAbbr.SetDefault(False)
                If objGroupAbbr.Equals(.Item(Index)) = False Then
                    MsgBox("CGroupAbbrのSetDefaultメソッドで違います")
                End If
            End With
            Dim objProgramKey As New DataObjectV40.Device.Address.CProgramKey
            With .Address.ProgramKeyCollection
                ' Same pattern again for program keys, also at index 99.
                Index = 99
                objProgramKey.KeyNo = .Item(Index).KeyNo
                objProgramKey.EditFlag = .Item(Index).EditFlag
                If objProgramKey.Equals(.Item(Index)) = False Then
                    MsgBox("CProgramKeyのNewメソッドで違います")
                End If
                objProgramKey.SetDefault(False)
                If objProgramKey.Equals(.Item(Index)) = False Then
                    MsgBox("CProgramKeyのSetDefaultメソッドで違います")
                End If
            End With
        End With
    End Sub

End Class
End Namespace
