' Helpers that work on a whole device data object. SettingDefaultCollection hands default setup to
' the classes that own the program key, track, user and admin setting collections. AllValidator
' validates tracks before users, passing both validators the authentication setting, the security
' setting and the matching collections from objDeviceInfo.DeviceDataB02. CheckDefaultData is a
' self-check that compares newly built objects with stored entries and reports any mismatch in a
' message box.
Imports DRADEVIO.bt.psa.v4.DataObjectV345

Namespace Utility
Public Class CCommon

    ''' <summary>
    ''' デバイスとコレクション系の初期化
    ''' </summary>
    ''' <param name="objDeviceData"></param>
    ''' <remarks></remarks>
    Public Shared Sub SettingDefaultCollection(ByRef objDeviceData As Device.CDeviceData)
        With objDeviceData

            'ProgramKey
            CProgramKey.SettingDefaultCollection(.Address.ProgramKeyCollection)
            'Track
            CTrack.SettingDefaultCollection(.Authentication.TrackCollection)
            'User
            CUser.SettingDefaultCollection(.Authentication.UserCollection)
            'AdminSetting
            CAdmin.SettingDefaultCollection(.DeviceAdminSetting)
        End With

    End Sub

    ''' <summary>
    ''' すべてのコレクションでValidatorを実行する
    ''' </summary>
    ''' <param name="objDeviceData"></param>
    ''' <param name="objDeviceInfo"></param>
    ''' <remarks></remarks>
    Public Shared Sub AllValidator(ByRef objDeviceData As Device.CDeviceData, ByVal objDeviceInfo As CDevice)
        With objDeviceData
            'Track->User
            CTrack.AllValidator(.Authentication.AuthSetting, .DeviceAdminSetting.PermanentSetting.Security, .Authentication.TrackCollection, objDeviceInfo.DeviceDataB02.Authentication.TrackCollection)
            ' The user validator also receives the track collection, whether track settings are
            ' visible for objDeviceInfo, and the device's AuthDeviceSetting.
            CUser.AllValidator(.Authentication.AuthSetting, .DeviceAdminSetting.PermanentSetting.Security, .Authentication.TrackCollection, CUser.IsVisibleTrackSetting(objDeviceInfo), .Authentication.UserCollection, objDeviceInfo.DeviceDataB02.Authentication.UserCollection, .DeviceAdminSetting.PermanentSetting.AuthDeviceSetting)
        End With

    End Sub

    ''' <summary>
    ''' チェック用メソッド
    ''' </summary>
    ''' <param name="objDeviceData"></param>
    ''' <remarks></remarks>
    Public Shared Sub CheckDefaultData(ByVal objDeviceData As Device.CDeviceData)
        ' For each of three collections, the entry at a fixed index is read. A new object takes
        ' that entry's number and EditFlag, so only the remaining fields are compared. The object
        ' is checked once straight after construction and again after SetDefault(False). Nothing
        ' is returned, and each fixed index must be valid for that collection's Item.
        Dim intNo As Integer

        'CAbbr
        Dim objNewAbbr As New Device.Address.CAbbr             '新規
        With objDeviceData.Address.AbbrCollection
            intNo = 1999
            objNewAbbr.AbbrNo = .Item(intNo).AbbrNo
            objNewAbbr.EditFlag = .Item(intNo).EditFlag
            If Not (objNewAbbr.Equals(.Item(intNo))) Then
                MsgBox("CAbbrのNewメソッドで違います")
            End If
            ' SetDefault runs on the same object that already matched, so this second comparison
            ' tests only what SetDefault changes.
            objNewAbbr.SetDefault(False)
            If Not (objNewAbbr.Equals(.Item(intNo))) Then
                MsgBox("CAbbrのSetDefaultメソッドで違います")
            End If
        End With

        'CGroupAbbr
        Dim objNewGroupAbbr As New Device.Address.CGroupAbbr           '新規
        With objDeviceData.Address.GroupAbbrCollection
            intNo = 99
            objNewGroupAbbr.GroupAbbrNo = .Item(intNo).GroupAbbrNo
            objNewGroupAbbr.EditFlag = .Item(intNo).EditFlag
            If Not (objNewGroupAbbr.Equals(.Item(intNo))) Then
                MsgBox("CGroupAbbrのNewメソッドで違います")
            End If
            objNewGroupAbbr.SetDefault(False)
            If Not (objNewGroupAbbr.Equals(.Item(intNo))) Then
                MsgBox("CGroupAbbrのSetDefaultメソッドで違います")
            End If
        End With

        'CProgramKey
        Dim objNewProgramKey As New Device.Address.CProgramKey             '新規
        With objDeviceData.Address.ProgramKeyCollection
            intNo = 99
            objNewProgramKey.KeyNo = .Item(intNo).KeyNo
            objNewProgramKey.EditFlag = .Item(intNo).EditFlag
            If Not (objNewProgramKey.Equals(.Item(intNo))) Then
                MsgBox("CProgramKeyのNewメソッドで違います")
            End If
            objNewProgramKey.SetDefault(False)
            If Not (objNewProgramKey.Equals(.Item(intNo))) Then
                MsgBox("CProgramKeyのSetDefaultメソッドで違います")
            End If
        End With

    End Sub

End Class
End Namespace
