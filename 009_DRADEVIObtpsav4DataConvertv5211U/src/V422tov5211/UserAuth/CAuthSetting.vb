' Converts v422 user-authentication settings into v5211 form. ConvertItem copies the common,
' authentication, tracking and public-user groups field by field. It then derives the v5211 text
' limits for print, scan, copy and fax from the v422 enable flags combined with the colour-print
' and colour-send options. ConvertList copies one Active Directory domain entry into a new v5211
' entry.
Option Explicit On
Option Strict On

Imports Object_v422 = DRADEVIO.bt.psa.v4.DataObjectV422
Imports Object_v5211 = DRADEVIO.bt.psa.v4.DataObjectV5211

Namespace V422tov5211.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' Fills dest in place, creating it first when the caller passes Nothing; because dest is
    ''' ByRef, the caller's variable then refers to the new object, which is also returned. Nested
    ''' groups such as CommonMode and FunctionLimit are written through the objects dest already
    ''' exposes.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As Object_v422.Device.UserAuth.CAuthSetting, ByRef dest As Object_v5211.Device.UserAuth.CAuthSetting) As Object_v5211.Device.UserAuth.CAuthSetting

        Dim intCount As Integer = 0

        If dest Is Nothing Then
            dest = New Object_v5211.Device.UserAuth.CAuthSetting
        End If

        With CType(dest, Object_v5211.Device.UserAuth.CAuthSetting)
            'commonmode
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction

                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            'auth
            With .AuthMode
                .AuthType = source.AuthMode.AuthType
                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser

            End With

            'track
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With

            'commonaditional
            With .PublicUserSetting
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
                ' ColorSend.IsSend is copied here and also decides the scan and fax limits derived
                ' below.
                With .ColorSend
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With

                'function limit
                With .FunctionLimit
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint

                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                    '↓BugTracker#828(注意：後の分岐で、2015/09/14の修正を潰しています）
                    '↓BugTracker#16984(PublicUserSetting.FunctionLimititに対して処理実行していた部分を修正)
                    '印刷機能
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                        'AllColors
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            ' The print limit comes from three flags. Print enabled with colour
                            ' print gives "All", enabled with only black-and-white print gives
                            ' "BlackOnly", and disabled gives "Off". For example, IsEnablePrint
                            ' True, ColorPrint False and BwPrint True yields "BlackOnly". If print
                            ' is enabled but both print options are False, EnablePrint2 keeps
                            ' whatever value dest already held.
                            .EnablePrint2 = "All"
                            'BlackOnly
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        '制限なし
                        .EnablePrint2 = "Off"
                    End If

                    'スキャン機能
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                        'AllColors
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            ' Scan reads only the colour-send flag: enabled scan yields "All" when
                            ' colour sending is on and "BlackOnly" otherwise, so unlike print it
                            ' always receives a value.
                            .EnableScan2 = "All"
                            'BlackOnly
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        '制限なし
                        .EnableScan2 = "Off"
                    End If

                    'コピー機能
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                        'AllColors
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            ' Copy follows the print rule on the same ColorPrint and BwPrint
                            ' flags, so whenever both print and copy are enabled their limits
                            ' match.
                            .EnableCopy2 = "All"
                            'BlackOnly
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        '制限なし
                        .EnableCopy2 = "Off"
                    End If

                    'ファックス送信機能
                    If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                        'AllColors
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            ' Fax send follows the scan rule on the colour-send flag, so with scan
                            ' and fax both enabled the two values agree.
                            .EnableFaxSend2 = "All"
                            'BlackOnly
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        '制限なし
                        .EnableFaxSend2 = "Off"
                    End If
                    '↑BugTracker#16984(PublicUserSetting.FunctionLimititに対して処理実行していた部分を修正)

                    '↑BugTracker#828(注意：後の分岐で、2015/09/14の修正を潰しています）

                End With

            End With

        End With


        Return dest
    End Function

    ''' <summary>
    ''' Copies one Active Directory domain entry, with its Index, Entry and domain name, into a new
    ''' v5211 object and returns it; no collection is built.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As Object_v422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As Object_v5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim destItem As New Object_v5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        With destItem
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return destItem
    End Function

End Class
End Namespace
