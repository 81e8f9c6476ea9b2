' Converts user-authentication data objects into the shapes used for registration. The biometric
' restore function turns each user into one entry per filled authentication area, tagging each
' entry FirstArea or SecondArea. The public-user function wraps a copy of the device's public user
' setting in a new CUserInfo. The high-security routine switches public user, user list and
' no-auth printing off when the security level is high.
Option Strict On

Imports System.Collections.Generic
Imports DRADEVIO.bt.psa.v4.DataObjectV64s
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.UserAuth
Imports DataObjectNameSpace = DRADEVIO.bt.psa.v4.DataObjectV64s.Device.UserAuth

Namespace SdkLibV64s.Converter
    Public Class CAuthDataUtility

#Region "CreateRegistUserList"


#End Region

#Region "CreateIcCardRegiserUserList"


#End Region

#Region "CreateBiometricRegiserUserList_Au102"


#End Region

#Region "CreateAppendUserList"

#End Region

#Region "CreateBiometricRegiserUserList_Au102_Restore"
        ''' <summary>
        ''' Each input user yields zero, one or two entries. For example, AuthData "x" with
        ''' AuthData2 "" gives one entry tagged FirstArea, while both filled gives two entries,
        ''' FirstArea then SecondArea.
        ''' </summary>
        Public Shared Function CreateBiometricRegiserUserList_Au102_Restore(ByVal userList As CUserInfoCollection) As CUserInfoCollection
            Dim registerUserList As CUserInfoCollection = New CUserInfoCollection
            Dim userData As CUserInfo
            For Each userData In userList
                ' A Nothing AuthData skips the first entry, and "" jumps to EndProcess. In both
                ' cases the second area is still checked.
                If userData.UserAuthData.AuthData IsNot Nothing Then
                    If userData.UserAuthData.AuthData.Equals("") Then
                        GoTo EndProcess
                    End If
                    ' The area is written on the caller's userData before Copy, so each input item
                    ' keeps the last area assigned to it.
                    userData.UserAuthData.AuthDataArea = "FirstArea"
                    registerUserList.Add(userData.Copy())
                End If

EndProcess:
                If userData.UserAuthData.AuthData2 IsNot Nothing Then
                    If userData.UserAuthData.AuthData2.Equals("") Then
                        ' Skips only the second entry; an entry already added for the first area
                        ' stays in the result.
                        Continue For
                    End If
                    userData.UserAuthData.AuthDataArea = "SecondArea"
                    registerUserList.Add(userData.Copy())
                End If
            Next

            Return registerUserList
        End Function
#End Region

#Region "GetRegisteredData"




#End Region

#Region "CreateRegistPublicUserSetting"

        ''' <summary>
        '''  公開ユーザー編集データをConvert
        ''' </summary>
        ''' <param name="device">展開・比較・削除後のdevice</param>
        Public Shared Function CreateRegistPublicUserSetting(ByVal device As CDevice) As CUserInfo
            ' Only AuthUserSetting is filled; every other member of the returned CUserInfo keeps
            ' its default. The device chain down to PublicUserSetting must be non-Nothing.
            Dim _UserInfo As New CUserInfo
            _UserInfo.AuthUserSetting = device.DeviceData.Authentication.AuthSetting.PublicUserSetting.Copy()
            Return _UserInfo
        End Function

#End Region

#Region "CreateRegistTrackList"


#End Region

#Region "CreateAppendTrackList"


#End Region

#Region "CreateDeleteUserList"



#End Region

#Region "CreateDeleteTrackList"

#End Region

#Region "UpdateAuthNo"


#End Region

#Region "CreateRegistBoxList"
#End Region

#Region "CreateRegistTrackListForPackage"
#End Region

#Region "CreateRegistUserListForPackage"


#End Region

#Region "Force Change"
        ''' <summary>
        ''' セキュリティのHigh時に書き換える場合の対応処理
        ''' </summary>
        ''' <param name="security">セキュリティ</param>
        ''' <param name="authSetting">認証設定</param>
        Public Shared Sub ForceChangeForSecurityHigh(ByVal security As DataObjectV64s.Device.AdminSetting.Permanent.CSecurity, _
                                                     ByVal authSetting As DataObjectV64s.Device.UserAuth.CAuthSetting)
            '対象外の場合は終了
            If security.IsSerurityLevelHigh() = False Then Exit Sub

            '公開ユーザはオフ
            authSetting.AuthMode.PublicUser = Boolean.FalseString
            'ユーザーリストはオフ
            authSetting.AuthMode.ListOn = Boolean.FalseString
            '認証プリントオフ
            authSetting.CommonMode.NoAuthPrintOn = Boolean.FalseString
        End Sub
#End Region

    End Class
End Namespace
