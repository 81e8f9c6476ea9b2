' Converts a V20 user-authentication setting into its V23 form. ConvertItem walks the whole
' setting tree, through common mode, auth mode with its server settings and function limits, track
' mode and the public user limits. It copies values that keep their type and turns the V20 string
' flags into Booleans through CCommon.ChengeBoolean. The edit flag goes through
' CCommon.GetEditFlag, and each Active Directory domain entry is handed to ConvertList. Nested V23
' parts are filled in place rather than created, so the target's own constructor must provide
' them; only the domain info list is replaced with a new one.
Option Strict On
Option Explicit On
Option Infer Off

Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Common

Namespace V20toV23.UserAuth
Public Class CAuthSetting

    Public Shared Function ConvertItem(ByVal objV20AuthSetting As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.CAuthSetting, _
                                             ByRef objV23AuthSetting As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting) _
                                             As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.CAuthSetting

        Dim i As Integer = 0
        ' A Nothing target is replaced by a new setting, which also reaches the caller through the
        ' ByRef parameter.
        If (objV23AuthSetting Is Nothing) Then
            objV23AuthSetting = New DataObjectV23.Device.UserAuth.CAuthSetting
        End If

        With objV23AuthSetting
            ' The flag is mapped by member name, so a V20 value that GetEditFlag does not handle
            ' comes out as the V23 enum's default value.
            .EditFlag = CCommon.GetEditFlag(objV20AuthSetting.EditFlag)

            '共通設定
            With .CommonMode
                ' LimitAction is copied unchanged, while the flags below arrive as strings and go
                ' through ChengeBoolean, where "1" becomes True and an empty string becomes False.
                .LimitAction = objV20AuthSetting.CommonMode.LimitAction

                'V20(string)からV23(bool)へ変換
                .IsNoAuthPrintOn = CCommon.ChengeBoolean(objV20AuthSetting.CommonMode.NoAuthPrintOn)
                'V20(string)からV23(bool)へ変換
                .IsNoAuthPullScanOn = CCommon.ChengeBoolean(objV20AuthSetting.CommonMode.NoAuthPullScanOn)
            End With

            With .AuthMode

                .AuthType = objV20AuthSetting.AuthMode.AuthType
                'V20(string)からV23(bool)へ変換
                .IsListOn = CCommon.ChengeBoolean(objV20AuthSetting.AuthMode.ListOn)
                ' AuthType and AssignedAuthUser keep their V20 values; only the string flags
                ' around them are converted.
                .AssignedAuthUser = objV20AuthSetting.AuthMode.AssignedAuthUser
                'V20(string)からV23(bool)へ変換
                .IsPublicUser = CCommon.ChengeBoolean(objV20AuthSetting.AuthMode.PublicUser)
                'V20(string)からV23(bool)へ変換
                .IsBoxAdmin = CCommon.ChengeBoolean(objV20AuthSetting.AuthMode.BoxAdmin)

                'サーバー設定
                With .ServerSetting
                    .ServerType = objV20AuthSetting.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = objV20AuthSetting.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = objV20AuthSetting.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = objV20AuthSetting.AuthMode.ServerSetting.NdsTree
                    .NdsContext = objV20AuthSetting.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = objV20AuthSetting.AuthMode.ServerSetting.AuthenticationWithPassword

                    '機能制限
                    With .FunctionLimit
                        'V20(string)からV23(bool)へ変換
                        .IsEnablePrint = CCommon.ChengeBoolean(objV20AuthSetting.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                        'V20(string)からV23(bool)へ変換
                        .IsEnableScan = CCommon.ChengeBoolean(objV20AuthSetting.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                        'V20(string)からV23(bool)へ変換
                        .IsEnableCopy = CCommon.ChengeBoolean(objV20AuthSetting.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                        'V20(string)からV23(bool)へ変換
                        .IsEnableFaxSend = CCommon.ChengeBoolean(objV20AuthSetting.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                        'V20(string)からV23(bool)へ変換
                        .IsEnableBox = CCommon.ChengeBoolean(objV20AuthSetting.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                        'V20(string)からV23(bool)へ変換
                        .IsEnablePrintSend = CCommon.ChengeBoolean(objV20AuthSetting.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                    End With

                    ' The default domain is copied as a value, while the domain list itself is
                    ' rebuilt below.
                    .DefaultActiveDirectoryDomain = objV20AuthSetting.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    'Active Directry ドメイン情報リスト
                    .ActiveDirectoryDomainInfoList = New DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    ' The list is refilled in source order, and each entry is converted with a
                    ' Nothing target so every V23 entry is a new object; two V20 entries, for
                    ' example, become items 0 and 1, and an empty V20 list leaves the new list
                    ' empty.
                    For i = 0 To objV20AuthSetting.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(objV20AuthSetting.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i), Nothing))
                    Next

                End With

            End With

            'トラックモード設定
            With .TrackMode
                ' Only the track type is carried over from the V20 track mode.
                .TrackType = objV20AuthSetting.TrackMode.TrackType
            End With


            '公開ユーザ設定
            .PublicUserSetting.AuthNo = objV20AuthSetting.PublicUserSetting.AuthNo
            ' Public user fields that keep their type, the password included, are copied as they
            ' are into the PublicUserSetting already on the target.
            .PublicUserSetting.UserType = objV20AuthSetting.PublicUserSetting.UserType
            .PublicUserSetting.Address = objV20AuthSetting.PublicUserSetting.Address
            .PublicUserSetting.UserName = objV20AuthSetting.PublicUserSetting.UserName
            .PublicUserSetting.OverWritePassword = objV20AuthSetting.PublicUserSetting.OverWritePassword
            .PublicUserSetting.Password = objV20AuthSetting.PublicUserSetting.Password
            .PublicUserSetting.TargetTrackType = objV20AuthSetting.PublicUserSetting.TargetTrackType
            .PublicUserSetting.TrackID = objV20AuthSetting.PublicUserSetting.TrackID
            .PublicUserSetting.TrackName = objV20AuthSetting.PublicUserSetting.TrackName

            With .PublicUserSetting.FunctionLimit
                'V20(string)からV23(bool)へ変換
                .IsEnablePrint = CCommon.ChengeBoolean(objV20AuthSetting.PublicUserSetting.FunctionLimit.EnablePrint)
                'V20(string)からV23(bool)へ変換
                .IsEnableScan = CCommon.ChengeBoolean(objV20AuthSetting.PublicUserSetting.FunctionLimit.EnableScan)
                'V20(string)からV23(bool)へ変換
                .IsEnablePrintSend = CCommon.ChengeBoolean(objV20AuthSetting.PublicUserSetting.FunctionLimit.EnablePrintSend)
                'V20(string)からV23(bool)へ変換
                .IsEnableCopy = CCommon.ChengeBoolean(objV20AuthSetting.PublicUserSetting.FunctionLimit.EnableCopy)
                'V20(string)からV23(bool)へ変換
                .IsEnableFaxSend = CCommon.ChengeBoolean(objV20AuthSetting.PublicUserSetting.FunctionLimit.EnableFaxSend)
                'V20(string)からV23(bool)へ変換
                .IsEnableBox = CCommon.ChengeBoolean(objV20AuthSetting.PublicUserSetting.FunctionLimit.EnableBox)
            End With

            ' Total print keeps its numeric Limit unchanged and converts only the on/off flag.
            With .PublicUserSetting.TotalPrint
                .Limit = objV20AuthSetting.PublicUserSetting.TotalPrint.Limit
                'V20(string)からV23(bool)へ変換
                .IsLimitOn = CCommon.ChengeBoolean(objV20AuthSetting.PublicUserSetting.TotalPrint.LimitOn)
            End With
            
            ' Black-and-white print and color print follow the same pattern: two string flags
            ' become Booleans and the limit is copied unchanged.
            With .PublicUserSetting.BwPrint
                'V20(string)からV23(bool)へ変換
                .IsLimitOn = CCommon.ChengeBoolean(objV20AuthSetting.PublicUserSetting.BwPrint.LimitOn)
                'V20(string)からV23(bool)へ変換
                .IsPrint = CCommon.ChengeBoolean(objV20AuthSetting.PublicUserSetting.BwPrint.Print)
                .Limit = objV20AuthSetting.PublicUserSetting.BwPrint.Limit
            End With

            
            With .PublicUserSetting.ColorPrint
                'V20(string)からV23(bool)へ変換
                .IsLimitOn = CCommon.ChengeBoolean(objV20AuthSetting.PublicUserSetting.ColorPrint.LimitOn)
                'V20(string)からV23(bool)へ変換
                .IsPrint = CCommon.ChengeBoolean(objV20AuthSetting.PublicUserSetting.ColorPrint.Print)
                .Limit = objV20AuthSetting.PublicUserSetting.ColorPrint.Limit
            End With

            ' Color send has a single string flag, converted the same way.
            With .PublicUserSetting.ColorSend
                'V20(string)からV23(bool)へ変換
                .IsSend = CCommon.ChengeBoolean(objV20AuthSetting.PublicUserSetting.ColorSend.Send)
            End With


        End With

        Return objV23AuthSetting

    End Function

    ''' <summary>
    ''' Converts one Active Directory domain entry by copying its index, entry and domain; the
    ''' target follows the same create-if-Nothing, fill-and-return contract as ConvertItem.
    ''' </summary>
    Public Shared Function ConvertList(ByVal objV20ActiveDirectoryDomainInfoList As DRADEVIO.bt.psa.v2.DataObject.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                     ByRef objV23ActiveDirectoryDomainInfoList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                     As DRADEVIO.bt.psa.v2.DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo


        If (objV23ActiveDirectoryDomainInfoList Is Nothing) Then
            objV23ActiveDirectoryDomainInfoList = New DataObjectV23.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        End If

        With objV23ActiveDirectoryDomainInfoList
            .Index = objV20ActiveDirectoryDomainInfoList.Index
            .Entry = objV20ActiveDirectoryDomainInfoList.Entry
            .ActiveDirectoryDomain = objV20ActiveDirectoryDomainInfoList.ActiveDirectoryDomain


        End With

        Return objV23ActiveDirectoryDomainInfoList

    End Function


End Class
End Namespace
