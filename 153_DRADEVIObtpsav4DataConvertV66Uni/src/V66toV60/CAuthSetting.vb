' Converts a V66 user-authentication setting into its V60 counterpart by copying each group of
' settings field by field into a V60 object, which is created when the caller passes none.
' ConvertItem works through the groups in this order: common mode, authentication mode with its
' server settings and function limits, track mode, and public-user settings. It calls ConvertList
' once for each Active Directory domain entry. Most values are copied unchanged. The exceptions
' are the authentication type, the five server function flags that are re-derived from their
' string counterparts, and a track type of "UserSelect", which is resolved by the IsNeedTrack
' argument.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter


Namespace V66toV60
    Namespace UserAuth
        Public Class CAuthSetting

            ''' <summary>
            ''' CAuthSetting を変換する
            ''' </summary>
            ''' <param name="source">変換対象元</param>
            ''' <param name="dest">変換先</param>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Overloads Shared Function ConvertItem(source As DataObjectV66.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As DataObjectV60.Device.UserAuth.CAuthSetting, IsNeedTrack As Boolean) As DataObjectV60.Device.UserAuth.CAuthSetting


                Dim iLoop As Integer = 0

                'in Out Ins Null If Then
                If dest Is Nothing Then
                    ' dest is ByRef, so a new object created here is also seen by the caller, and
                    ' the same reference is returned. CConvertDevice passes Nothing here, so it
                    ' gets a freshly built object.
                    dest = New DataObjectV60.Device.UserAuth.CAuthSetting
                End If

                With dest
                    'CommonMode convert
                    With .CommonMode
                        ' Common-mode values are copied as they are, with no mapping between V66
                        ' and V60 values.
                        .LimitAction = source.CommonMode.LimitAction
                        .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                        .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                    End With

                    'AuthMode convert
                    With .AuthMode

                        ' Only "DeviceAndExtServer" is rewritten, and it becomes "Device". Every
                        ' other V66 value, "DeviceAndServer" and Nothing included, reaches the V60
                        ' object unchanged. Comparing Nothing with a string literal by = does not
                        ' throw in VB.
                        If source.AuthMode.AuthType = "DeviceAndServer" Then
                            .AuthType = source.AuthMode.AuthType
                        ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                            .AuthType = "Device"
                        Else
                            .AuthType = source.AuthMode.AuthType
                        End If
                        .IsListOn = source.AuthMode.IsListOn
                        .AssignedAuthUser = source.AuthMode.AssignedAuthUser 'B070702
                        .IsPublicUser = source.AuthMode.IsPublicUser 'B070702
                        .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                        With .ServerSetting
                            .ServerType = source.AuthMode.ServerSetting.ServerType
                            .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                            .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                            .NdsTree = source.AuthMode.ServerSetting.NdsTree
                            .NdsContext = source.AuthMode.ServerSetting.NdsContext
                            'AuthenticationWithPassword convert
                            .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                            .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                            ' The V60 domain list is replaced by a new empty list rather than
                            ' appended to, so entries already on a reused dest are dropped. Each
                            ' V66 entry is then converted by ConvertList and added in source
                            ' order. An empty source list leaves the new list empty.
                            .ActiveDirectoryDomainInfoList = New DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()

                            For iLoop = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                .ActiveDirectoryDomainInfoList.Add(UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iLoop)))
                            Next

                            With .FunctionLimit
                                ' These Boolean flags are copied first. Five of them (print, print
                                ' send, copy, scan and fax send) are overwritten just below from
                                ' the V66 string fields, so only the other flags keep the value
                                ' copied here.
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

                                ' Inside this block the With target is the source limits, so each
                                ' destination flag is named in full.
                                With source.AuthMode.ServerSetting.FunctionLimit
                                    ' Only the exact string "Off" disables the function, and any
                                    ' other value, Nothing included, enables it. For example,
                                    ' IsEnablePrint copied above as True with EnablePrint2 = "Off"
                                    ' ends as False.
                                    If .EnablePrint2 = "Off" Then
                                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                                    Else
                                        dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                                    End If


                                    ' The same "Off" rule is applied in turn to print send, copy,
                                    ' scan and fax send. Because these assignments come after the
                                    ' plain copies, they are the values that remain.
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

                    'TrackMode convert
                    With .TrackMode
                        ' Any track type other than "UserSelect" is kept exactly as copied here.
                        .TrackType = source.TrackMode.TrackType

                        ':入力項目に変換後のユーザー情報をチェックする値を追加。 ==============
                        ' 追加する値は「トラック情報をユーザー情報の入力時にチェックする」
                        ' のOK、NGとする。
                        ' また、「機能制限(route)」はOKのときのみ有効とする。
                        '追加する値及び概要は以下の通り。
                        ' 値名"UserSelect"(説明：ユーザーに選択させる)
                        ' * デフォルトはOFF
                        ' * ON時は「トラック情報をユーザー情報の入力時にチェックする」をOK、
                        '     NGから選択可能とする。またデフォルトはOK。
                        If .TrackType = "UserSelect" Then
                            ' IsNeedTrack decides the V60 value: True gives
                            ' "OnWithUserAuthentication" and False gives "None". CConvertDevice
                            ' supplies it from the BulkFunctionConvertUserSelect option.
                            If IsNeedTrack = True Then
                                .TrackType = "OnWithUserAuthentication"
                            Else
                                .TrackType = "None"
                            End If

                        End If
                        ':入力項目に変換後のユーザー情報をチェックする値を追加。 ==============
                    End With

                    ' The public-user setting is filled in place on the V60 object, and its nested
                    ' TotalPrint, BwPrint, ColorPrint, ColorSend and FunctionLimit groups are
                    ' copied member by member.
                    With .PublicUserSetting
                        .AuthNo = source.PublicUserSetting.AuthNo
                        .UserType = source.PublicUserSetting.UserType
                        .Address = source.PublicUserSetting.Address
                        .UserName = source.PublicUserSetting.UserName
                        ' The password and its overwrite flag are copied verbatim, with no
                        ' transformation.
                        .OverWritePassword = source.PublicUserSetting.OverWritePassword
                        .Password = source.PublicUserSetting.Password
                        .TargetTrackType = source.PublicUserSetting.TargetTrackType
                        .TrackID = source.PublicUserSetting.TrackID
                        .TrackName = source.PublicUserSetting.TrackName
                        .IconID = source.PublicUserSetting.IconID

                        With .TotalPrint
                            .Limit = source.PublicUserSetting.TotalPrint.Limit
                            .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                        End With

                        With .BwPrint
                            .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                            .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                            .Limit = source.PublicUserSetting.BwPrint.Limit
                        End With

                        With .ColorPrint
                            .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                            .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                            .Limit = source.PublicUserSetting.ColorPrint.Limit
                        End With

                        With .ColorSend
                            .IsSend = source.PublicUserSetting.ColorSend.IsSend
                        End With

                        With .FunctionLimit
                            ' Unlike the server function limits, these string fields are copied
                            ' directly, with no "Off" mapping and no option-based conversion.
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
                Return dest
            End Function

            ''' <summary>
            ''' Builds a fresh V60 domain entry on each call from Index, Entry and
            ''' ActiveDirectoryDomain, so the V60 list holds its own entry objects rather than the
            ''' V66 ones.
            ''' </summary>
            Public Shared Function ConvertList(source As CActiveDirectoryDomainInfo) As DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
                Dim item As New DataObjectV60.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
                With item
                    .Index = source.Index
                    .Entry = source.Entry
                    .ActiveDirectoryDomain = source.ActiveDirectoryDomain
                End With
                Return item

            End Function
        End Class
    End Namespace
End Namespace
