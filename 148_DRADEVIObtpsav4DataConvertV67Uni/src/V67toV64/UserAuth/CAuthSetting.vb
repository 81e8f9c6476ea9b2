' Converts V67 authentication settings into V64 by writing each value into the nested objects of a
' destination setting, which is created when the caller passes none. Most fields are copied as
' they are. The exceptions are the authentication type, where "DeviceAndExtServer" becomes
' "Device"; the server function limits, where the V67 string values overwrite the copied booleans;
' and the track type, where "UserSelect" is resolved by the IsNeedTrack flag. ConvertList converts
' one Active Directory domain entry and is called for every entry of the server's list. Neither
' method checks the source's nested parts for Nothing, so all of them must be present.
Namespace V67toV64.UserAuth
''' <summary>
''' 認証設定のクラスの変換を行う
''' </summary>
''' <remarks></remarks>
Public Class CAuthSetting

    ''' <summary>
    ''' クラスの変換を行う
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV67.Device.UserAuth.CAuthSetting, ByRef dest As v4.DataObjectV64.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As v4.DataObjectV64.Device.UserAuth.CAuthSetting

        'destが空なら新たにインスタンスを生成する
        If dest Is Nothing Then
            ' dest is ByRef, so a caller passing a variable also gets the new instance back in it;
            ' CConvertDevice passes the literal Nothing and relies on the return value instead.
            dest = New v4.DataObjectV64.Device.UserAuth.CAuthSetting()
        End If

        'Nothing 検索用
        With dest
            'CommonModeの変換
            With .CommonMode
                ' The V64 nested objects are written into here and never created, so a new or
                ' supplied dest must already hold CommonMode, AuthMode with its ServerSetting and
                ' FunctionLimit, TrackMode, and PublicUserSetting with its parts.
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            'AuthModeの変換
            With .AuthMode

                '====================================================================================================
                '機能一括管理ソフト対応
                If source.AuthMode.AuthType = "DeviceAndServer" Then
                    ' Only "DeviceAndExtServer" is rewritten. For example, a V67 value
                    ' "DeviceAndExtServer" gives V64 "Device", while "DeviceAndServer", "Device"
                    ' or any other value passes through unchanged, so this branch and the Else
                    ' branch have the same effect.
                    .AuthType = source.AuthMode.AuthType
                ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                    .AuthType = "Device"
                Else
                    .AuthType = source.AuthMode.AuthType
                End If
                '====================================================================================================

                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                'Nothing 検索用
                With .ServerSetting
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    'リストの総入れ替え
                    .ActiveDirectoryDomainInfoList = New v4.DataObjectV64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                    ' The list is replaced, not merged: entries already on dest are dropped and
                    ' each source entry is converted in order through ConvertList, so an empty
                    ' source list leaves an empty V64 list.
                    For iCnt As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iCnt)))
                    Next

                    'FunctionLimit関数へ出す方法もありだが、コードの記述量が縮小するのでここに記述している
                    With .FunctionLimit
                        ' The print, scan, print-send, copy and fax flags copied here are
                        ' overwritten just below from the V67 string fields, so only the other
                        ' flags keep these copied values.
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                        .IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload
                        .IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload

                        '各々Offであった場合の判定を行う
                        With source.AuthMode.ServerSetting.FunctionLimit
                            ' Each V67 string limit collapses to a boolean: only "Off" gives
                            ' False, and anything else, such as "BlackOnly", "All" or Nothing,
                            ' gives True. For example, EnablePrint2 = "BlackOnly" sets
                            ' IsEnablePrint to True.
                            If .EnablePrint2 = "Off" Then
                                ' The inner With refers to the source here, so the destination is
                                ' reached through the full dest path.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                            End If

                            If .EnablePrintSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                            End If

                            If .EnableCopy2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                            End If

                            If .EnableScan2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                            End If

                            If .EnableFaxSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                            End If

                        End With

                    End With
                End With

            End With

            'TrackModeの変換
            With .TrackMode
                ' The track type is copied first and then tested on the destination's copy, so
                ' only "UserSelect" is replaced and every other value keeps its V67 string.
                .TrackType = source.TrackMode.TrackType

                '機能一括管理ソフトでトラック利用ユーザ選択が「利用する」の場合
                If .TrackType = "UserSelect" Then
                    '機能一括管理ソフトで利用設定が「Yes」ならば、「ユーザ認証をトラック利用する」に変換する
                    If IsNeedTrack = True Then
                        ' IsNeedTrack comes from the caller's BulkFunctionConvertUserSelect
                        ' option: True turns "UserSelect" into "OnWithUserAuthentication", and
                        ' False turns it into "None".
                        .TrackType = "OnWithUserAuthentication"

                        '機能一括管理ソフトで利用設定が「No」ならば、「トラックを利用しない」に変換する
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With

            'PublicUserSettingの変換
            With .PublicUserSetting
                ' The public user settings, including the password and the print limits, are
                ' copied field by field with no translation.
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName
                .IconID = source.PublicUserSetting.IconID

                'TotalPrintSettingの変換
                With .TotalPrint
                    ' The total, black-and-white and colour print limits keep their values
                    ' exactly; no monochrome adjustment is made here, unlike the track settings
                    ' converted in CTrack.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                End With

                'BwPrintSettingの変換
                With .BwPrint
                    .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With

                'ColorPrintOwnSettingの変換
                With .ColorPrint
                    .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With

                'ColorSendOwnSettingの変換
                With .ColorSend
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With

                '20190403_1_No.55_公共ユーザーをパブリックユーザー権限にする
                'FunctionLimit関数へ出す方法もありだが、コードの記述量が縮小するのでここに記述している
                With .FunctionLimit
                    ' Unlike the server function limits above, these limits are copied as they
                    ' are, with no "Off" test.
                    .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                    .EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan
                    .EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend
                    .EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy
                    .EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                    .IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload
                End With


            End With

        End With
        ' The returned object is the same one held in dest, so the ByRef variable and the return
        ' value refer to one instance.
        Return dest
    End Function

    ''' <summary>
    ''' ActiveDirectoryDomainInfoListの変換を行う
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As v4.DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Always builds a new entry and copies its index, entry and domain; the source entry must
        ' not be Nothing.
        Dim dest As New v4.DataObjectV64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()

        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return dest
    End Function


End Class

End Namespace
