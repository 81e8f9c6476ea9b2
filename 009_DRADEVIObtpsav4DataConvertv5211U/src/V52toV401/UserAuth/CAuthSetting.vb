' Copies user authentication settings and Active Directory domain entries into new or
' caller-supplied objects of the same types. ConvertItem copies the common, auth, track and
' public-user sections field by field, then rewrites two kinds of values. A UserSelect track type
' is replaced according to the IsNeedTrack flag, and the public user's boolean function limits are
' recomputed from the string-valued limit fields. ConvertList copies the three fields of one
' domain entry into a new object.
Imports DRADEVIO.BT.PSA.v4.DataObjectV5211
Namespace V52toV401.UserAuth
    ''' <summary>
    ''' ユーザ認証設定の変換クラス
    ''' </summary>
    ''' <remarks>v4.01店特別対応
    ''' TCPWS回避
    ''' </remarks>
    Public Class CAuthSetting


        ''' <summary>
        ''' ユーザ認証設定を変換する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <param name="IsNeedTrack">Track機能の情報交換を行うか</param>
        ''' <returns>変換されたオブジェクト</returns>
        ''' <remarks>v4.01専用（古い（4.01）タイプ）</remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.UserAuth.CAuthSetting _
            , ByRef dest As DataObjectV5211.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean _
        ) As DataObjectV5211.Device.UserAuth.CAuthSetting

            Dim i As Integer = 0
            ' dest is ByRef, so a new object created here also lands in the caller's variable.
            ' With an existing dest, members not listed below keep their prior values.
            If dest Is Nothing Then dest = New DataObjectV5211.Device.UserAuth.CAuthSetting
            With dest
                With .CommonMode   '基本設定
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                With .AuthMode  '認証設定
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                End With
                '連携機能設定
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType

                    ' Only UserSelect is rewritten, and every other track type passes through
                    ' unchanged. For example, UserSelect with IsNeedTrack True becomes
                    ' OnWithUserAuthentication, and with False it becomes None.
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication" 'OnWithUserAuthenticationにするとのこと
                        Else
                            .TrackType = "None"
                        End If

                    End If

                End With

                With .PublicUserSetting     'パブリックユーザー機能設定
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
                    With .ColorSend
                        ' This copied value is overwritten further down from the scan and fax
                        ' limits, so the source's IsSend has no effect on the result.
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                    With .FunctionLimit   '機能制限設定
                        ' The print, scan, copy and fax-send flags copied here are replaced below
                        ' from their string counterparts. Only IsEnablePrintSend and
                        ' IsEnableScanToUsb keep the copied value.
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        ' The With now targets the source, so writes must go through the full dest
                        ' path. Each string limit maps to False only for "Off"; any other text,
                        ' including Nothing, maps to True.
                        With source.PublicUserSetting.FunctionLimit
                            If .EnablePrint2 = "Off" Then

                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False

                            Else

                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True

                            End If

                            If .EnableCopy2 = "Off" Then

                                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False

                            Else

                                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True

                            End If

                            If .EnableScan2 = "Off" Then

                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = False

                            Else

                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = True

                            End If


                            If .EnableFaxSend2 = "Off" Then

                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False

                            Else

                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True

                            End If

                            ' Colour send is turned off only when both scan and fax send are Off.
                            ' For example, EnableScan2 Off with EnableFaxSend2 On gives IsSend
                            ' True, while both Off gives False.
                            If .EnableScan2 = "Off" AndAlso .EnableFaxSend2 = "Off" Then

                                dest.PublicUserSetting.ColorSend.IsSend = False

                            Else

                                dest.PublicUserSetting.ColorSend.IsSend = True

                            End If

                        End With

                    End With

                End With

            End With


            Return dest
        End Function

        ''' <summary>
        ''' 登録一覧用ADドメイン情報
        ''' </summary>
        ''' <param name="source">情報の取り出し元となるオブジェクト</param>
        ''' <returns>変換されたオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Converts a single domain entry, despite the name, into a new object carrying only
            ' Index, Entry and the domain name.
            Dim reVal As New DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With reVal
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return reVal
        End Function


    End Class
End Namespace
