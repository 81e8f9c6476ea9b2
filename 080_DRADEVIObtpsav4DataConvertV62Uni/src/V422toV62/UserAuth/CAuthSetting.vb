' Converts a V422 user authentication setting into the V62 form. ConvertItem copies the common
' mode, the authentication mode with its server settings, the tracking mode and the public user
' setting, filling sub-objects already present on the destination rather than creating them. It
' calls ConvertList once per Active Directory domain entry. Besides the straight copies, it
' derives the V62 string permissions ending in 2 from V422 boolean flags. For the server setting
' these are a plain on/off choice, while for the public user they also weigh the colour print,
' black-and-white print and colour send permissions.
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth

Namespace V422toV62.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' A Nothing dest is created and, being ByRef, handed back to the caller too. CommonMode,
        ''' AuthMode, ServerSetting, both FunctionLimit objects, TrackMode, PublicUserSetting and
        ''' its limit objects are written through in place, so dest must already carry them. The
        ''' source and its sub-objects are never checked for Nothing.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As bt.psa.v4.DataObjectV422.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As Device.UserAuth.CAuthSetting) As Device.UserAuth.CAuthSetting
            If dest Is Nothing Then
                dest = New Device.UserAuth.CAuthSetting()
            End If

            '共通モード
            With dest.CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            With dest.AuthMode
                ' AuthMode flags are copied as stored. The server settings nested inside it are
                ' handled next, including the derived permission strings.
                .AuthType = source.AuthMode.AuthType
                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                With .ServerSetting
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    ' The list is replaced on every call, so any domains dest held before are
                    ' dropped. Entries are appended in source order, each as a new object from
                    ' ConvertList, and an empty source leaves an empty list.
                    .ActiveDirectoryDomainInfoList = New Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                    Dim _index As Integer
                    For _index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(_index)))
                    Next
                    With .FunctionLimit
                        ' The boolean function limits are copied one to one first. The string
                        ' fields that follow are derived from the same source booleans, so the two
                        ' stay consistent.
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

                        ' For the server setting, each string permission mirrors one boolean: True
                        ' gives "All" and False gives "Off", with no black-only case.
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True) Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True) Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "Off"
                        End If
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True) Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True) Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                        If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True) Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "Off"
                        End If
                    End With
                End With
            End With

            With dest.TrackMode
                .TrackType = source.TrackMode.TrackType
            End With

            '公用ユーザー
            With dest.PublicUserSetting
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                ' OverWritePassword and Password are copied unchanged, as is every other public
                ' user field below.
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName
                .IconID = source.PublicUserSetting.IconID
                With .TotalPrint
                    ' Each limit object keeps its own IsLimitOn switch and Limit value. The
                    ' IsPrint flags copied next also drive the derived permissions further down.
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
                ' ColorSend carries a single flag, which later decides between "All" and
                ' "BlackOnly" for scan and fax.
                With .ColorSend
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With
                With .FunctionLimit
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser

                    'プリント許可
                    If (source.PublicUserSetting.FunctionLimit.IsEnablePrint = True) Then
                        ' When print is allowed, colour print permission wins and gives "All";
                        ' failing that, black-and-white print gives "BlackOnly". If neither is
                        ' allowed, no branch assigns EnablePrint2, so it keeps whatever value dest
                        ' already had. Example: IsEnablePrint True, ColorPrint.IsPrint False and
                        ' BwPrint.IsPrint True give "BlackOnly". IsEnablePrint False gives "Off"
                        ' whatever the print flags are.
                        If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                            .EnablePrint2 = "All"
                        Else
                            If (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    'プリント(カラー)
                    If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True) Then
                        ' Print-send follows the same three-way rule as print, judged by the
                        ' colour and black-and-white print flags rather than by ColorSend. It
                        ' likewise leaves EnablePrintSend2 untouched when both print flags are
                        ' False.
                        If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                            .EnablePrintSend2 = "All"
                        Else
                            If (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    'スキャン
                    If (source.PublicUserSetting.FunctionLimit.IsEnableScan = True) Then
                        '		スキャン(カラー)
                        If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                            ' Scan uses ColorSend.IsSend and is never left unassigned. An allowed
                            ' scan is "All" with colour send and "BlackOnly" without it, whatever
                            ' the print flags.
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    'コピー
                    If (source.PublicUserSetting.FunctionLimit.IsEnableCopy = True) Then
                        ' Copy uses the print flags as print does. A copy-enabled user with
                        ' neither colour nor black-and-white print therefore keeps the previous
                        ' EnableCopy2.
                        If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                            .EnableCopy2 = "All"
                        Else
                            If (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If
                    '		FAX
                    '		FAX(カラー)
                    If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                        ' Fax send mirrors scan: when fax is allowed, ColorSend.IsSend picks "All"
                        ' or "BlackOnly", and otherwise the value is "Off".
                        If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If
                End With
            End With

            ' The object dest now refers to is returned, so callers may use either the return
            ' value or their ByRef variable.
            Return dest
        End Function

        ''' <summary>
        ''' アクティブディレクトリ
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Converts one domain entry, not a list. Each call returns a new object with Index,
            ' Entry and the domain name copied, which ConvertItem appends to its list.
            Dim destList As New Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()

            With destList
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return destList
        End Function
    End Class

End Namespace
