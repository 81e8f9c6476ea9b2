' Converts the V50 user authentication setting into the V31 one, copying common mode, auth mode,
' track mode and public user settings. Several values are remapped rather than copied: the
' "NdsOverTcpIp" server type, the "UserSelect" track type (resolved by the IsNeedTrack flag), and
' the function-limit and color permissions. Those permissions are first copied from booleans and
' then overwritten from the source's string settings. ConvertList converts one Active Directory
' domain entry and is called once per entry while the auth mode is filled.
Option Strict On
Option Explicit On
Option Infer Off
Namespace V50toV31.UserAuth
    Public Class CAuthSetting

        Public Shared Function ConvertItem( _
                                ByVal source As v4.DataObjectV50.Device.UserAuth.CAuthSetting, _
                                ByRef dest As v3.DataObjectV31.Device.UserAuth.CAuthSetting, _
                                ByVal IsNeedTrack As Boolean _
                            ) As v3.DataObjectV31.Device.UserAuth.CAuthSetting
            ' Loop index for the Active Directory domain list below.
            Dim iCount As Integer = 0
            ' Because dest is ByRef, a new object created here also reaches the caller's variable.
            ' An existing dest is filled in place and returned.
            If dest Is Nothing Then dest = New v3.DataObjectV31.Device.UserAuth.CAuthSetting
            With dest
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                With .AuthMode
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    ' The server type string "NdsOverTcpIp" is written as "Nds"; every other
                    ' server type string is copied unchanged.
                    With .ServerSetting
                        '2012.05.16 Add Start for Nds Font Group
                        If source.AuthMode.ServerSetting.ServerType = "NdsOverTcpIp" Then
                            .ServerType = "Nds"
                        Else
                            .ServerType = source.AuthMode.ServerSetting.ServerType
                        End If
                        '2012.05.16 Add End
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        'Add Start for BMLinkS V30L03CQ
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A new list always replaces any list dest already had, so entries are
                        ' never merged. Entries keep their source order, and an empty source list
                        ' gives an empty result.
                        .ActiveDirectoryDomainInfoList = New v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For iCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(iCount)))
                        Next
                        'Add End for BMLinkS V30L03CQ

                        ' Modify Start for BMLinkS B#689 (for BMLinkS V30L03CS), 2013/04/30
                        With .FunctionLimit
                            ' These boolean copies are provisional. The string checks below
                            ' overwrite IsEnablePrint, IsEnablePrintSend, IsEnableCopy,
                            ' IsEnableScan and IsEnableFaxSend, so only IsEnableBox keeps the
                            ' value copied here.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            ' Modify End
                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' Each string setting becomes a boolean, and only the exact value
                                ' "Off" gives False. Any other value gives True, including
                                ' "BlackOnly" or a differently cased "off", since the comparison
                                ' is case-sensitive; for example, EnablePrint2 = "BlackOnly" sets
                                ' IsEnablePrint to True. Destination writes spell out dest in full
                                ' because the inner With refers to the source, so a leading dot
                                ' would read source members.
                                If .EnablePrint2 = "Off" Then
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
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                    ' Every other track type string is copied unchanged; "UserSelect" alone is
                    ' resolved by the caller's IsNeedTrack flag.
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack = True Then
                            .TrackType = "OnWithUserAuthentication"

                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With
                With .PublicUserSetting
                    ' The public user's identity, password and tracking fields are copied as is,
                    ' with no remapping.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    'Start the Correction of BMLinkS Redmine #1545
                    .TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit
                    .TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn

                    'Add Start for BMLinkS V30L03CV (B#824)
                    .BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    ' The IsPrint values copied here and the ColorSend.IsSend value copied below
                    ' are later overwritten by rules built from the function-limit strings. Only
                    ' IsLimitOn and Limit keep their copied values.
                    .BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit

                    .ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit
                    'Add End for BMLinkS V30L03CV (B#824)

                    .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend

                    'Modify Start for BMLinkS V30L03CT (BMLink Standard WorkList B#732), 2013/07/17
                    .FunctionLimit.IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    ' This follows the same pattern as the server-side function limit. Only
                    ' IsEnableBox keeps this copied value; the other five are recomputed from the
                    ' strings below, where only "Off" yields False.
                    .FunctionLimit.IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .FunctionLimit.IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .FunctionLimit.IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .FunctionLimit.IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .FunctionLimit.IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    'Modify End for BMLinkS V30L03CT (BMLink Standard WorkList B#732), 2013/07/17

                    With source.PublicUserSetting.FunctionLimit
                        If .EnablePrint2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                        End If

                        If .EnablePrintSend2 = "Off" Then
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
                        Else
                            dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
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

                        'Add Start for BMLinkS V30L03CV (B#824)
                        If .EnablePrint2 = "All" OrElse .EnablePrintSend2 = "All" OrElse .EnableCopy2 = "All" Then
                            ' Reached when any one of EnablePrint2, EnablePrintSend2 or
                            ' EnableCopy2 is "All". This test runs first, so "All" wins over
                            ' "BlackOnly": for example, Print2 = "BlackOnly" with Copy2 = "All"
                            ' enables both color and black-and-white printing.
                            dest.PublicUserSetting.ColorPrint.IsPrint = True
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        ' With no "All" among the three, any "BlackOnly" allows black-and-white
                        ' printing but not color. If none of them is "All" or "BlackOnly" (for
                        ' example, all "Off"), both are disabled.
                        ElseIf .EnablePrint2 = "BlackOnly" OrElse .EnablePrintSend2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly" Then
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = True
                        Else
                            dest.PublicUserSetting.ColorPrint.IsPrint = False
                            dest.PublicUserSetting.BwPrint.IsPrint = False
                        End If

                        'ColorSend.IsSend を false に設定する条件は Scan　および Fax 送信の Enabled が "Off" か "BlackOnly" であること
                        If (.EnableScan2 = "Off" OrElse .EnableScan2 = "BlackOnly") AndAlso (.EnableFaxSend2 = "Off" OrElse .EnableFaxSend2 = "BlackOnly") Then
                            ' Scan and fax are checked together: Scan2 = "Off" with FaxSend2 =
                            ' "All" still leaves color sending on, while "Off" with "BlackOnly"
                            ' turns it off.
                            dest.PublicUserSetting.ColorSend.IsSend = False
                        Else
                            dest.PublicUserSetting.ColorSend.IsSend = True
                        End If
                        'Add End for BMLinkS V30L03CV (B#824)
                        'End the Correction of BMLinkS Redmine #1545
                    End With

                End With
            End With

            Return dest
        End Function
        Public Shared Function ConvertList(ByVal source As v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Always builds a new V31 entry for a single item and copies its index, entry value
            ' and domain name unchanged.
            Dim dest As New v3.DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function
    End Class

End Namespace
