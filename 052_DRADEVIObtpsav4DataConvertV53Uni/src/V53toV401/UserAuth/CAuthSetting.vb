Namespace V53toV401.UserAuth
    ''' <summary>
    ''' Converts the v53 user-authentication setting to v401. Most fields are copied as is. Auth
    ''' type, track type and function limits are remapped, and several copied flags are then
    ''' overwritten by values derived from the v53 "...2" strings.
    ''' </summary>
    Public Class CAuthSetting

#Region "Methods"
        ''' <summary>
        '''  convert CAuthSetting from v53 to v401
        ''' </summary>
        ''' <param name="source">object v53</param>
        ''' <param name="dest">object v401</param>
        ''' <param name="IsNeedTrack">IsNeedTrack</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CAuthSetting _
                                           , ByRef dest As DataObjectV401.Device.UserAuth.CAuthSetting _
                                           , ByVal IsNeedTrack As Boolean _
                                            ) As DataObjectV401.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0

            ' dest is ByRef. Nothing gets a new object that also goes back to the caller. An
            ' existing object is updated in place, keeping members not set here.
            If dest Is Nothing Then
                dest = New DataObjectV401.Device.UserAuth.CAuthSetting
            End If

            With dest
                '［呼出し］i.CommonMode ver53.CommonMode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                ''［呼出し］ ii.AuthMode ver53.AuthMode
                With .AuthMode
                    'a.	条件分岐：AuthType
                    If (source.AuthMode.AuthType = "DeviceAndServer") Then
                        ' "DeviceAndServer" is replaced by the source's DefaultAuthType, whatever
                        ' that holds.
                        .AuthType = source.AuthMode.DefaultAuthType
                    ElseIf (source.AuthMode.AuthType = "DeviceAndExtServer") Then
                        ' "DeviceAndExtServer" always becomes "Device", regardless of the server
                        ' settings copied below.
                        .AuthType = "Device"
                    Else
                        ' Only the two literal values above are remapped; every other AuthType,
                        ' Nothing included, is copied unchanged.
                        .AuthType = source.AuthMode.AuthType
                    End If
                    '［値設定］b.IsListOn ver53.AuthMode.IsListOn
                    .IsListOn = source.AuthMode.IsListOn
                    '［値設定］c.AssignedAuthUser ver53.AuthMode.AssignedAuthUser
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    '［値設定］d.IsPublicUser ver53.AuthMode.IsPublicUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    '［値設定］e.IsBoxAdmin ver53.AuthMode.IsBoxAdmin
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    With .ServerSetting
                        '［値設定］f.ServerType ver53.AuthMode.ServerSetting.ServerType
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        '［値設定］g.ActiveDirectoryDomain ver53.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        '［値設定］h.NtlmDomain ver53.AuthMode.ServerSetting.NtlmDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        '［値設定］i.NdsTree ver53.AuthMode.ServerSetting.NdsTree
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        '［値設定］j.NdsContext ver53.AuthMode.ServerSetting.NdsContext
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        '［値設定］k.AuthenticationWithPassword ver53.AuthMode.ServerSetting.AuthenticationWithPassword
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        '［値設定］l.DefaultActiveDirectoryDomain ver53.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        '［コレクション操作］m.ActiveDirectoryDomainInfoList ver53.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList
                        '   collection operation = NO
                        .ActiveDirectoryDomainInfoList = New DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' The list was just replaced with an empty one, so converting into an
                        ' existing dest does not append to earlier domains. Source order is kept,
                        ' and the source list must not be Nothing.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next

                        '［値設定］n.FunctionLimit.IsEnablePrint ver53.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        ' note: setting Idenable Print
                        ' note: setting IsEnableScan,IsEnablePrintSend,IsEnableFaxSend => new = origin
                        '［値設定］s.FunctionLimit ver53.AuthMode.ServerSetting.FunctionLimit
                        With .FunctionLimit
                            ' All eight flags are copied first, but the block below then
                            ' overwrites Print, PrintSend, Copy, Scan and FaxSend from the "...2"
                            ' strings. Only Box, ScanToUsb and AddressManualInput keep the copied
                            ' value. The copy must stay before that block or it would undo the
                            ' derived values.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                        End With

                        ' Each "...2" string turns its flag off only when it equals "Off"; any
                        ' other value, such as "All", "BlackOnly" or Nothing, turns it on.
                        ' Example: EnablePrint2 = "BlackOnly" gives IsEnablePrint = True.
                        With source.AuthMode.ServerSetting.FunctionLimit
                            '［条件分岐］n.FunctionLimit.IsEnablePrint ver53.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            'A.	Copy
                            'B.	Print
                            'C.	Doc Filing
                            'D.	Scan (for Email/ Scan to Folder/ Scan to USB)
                            'E.	Fax Send
                            If .EnablePrint2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                            End If
                            '［条件分岐］n.FunctionLimit.IsEnablePrintSend ver53.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            'A.	Copy
                            'B.	Print & Send
                            'C.	Doc Filing
                            'D.	Scan (for Email/ Scan to Folder/ Scan to USB)
                            'E.	Fax Send
                            If .EnablePrintSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                            End If
                            '［条件分岐］n.FunctionLimit.IsEnableCopy ver53.FunctionLimit.EnableCopy
                            'A.	Copy
                            'B.	Print & Send
                            'C.	Doc Filing
                            'D.	Scan (for Email/ Scan to Folder/ Scan to USB)
                            'E.	Fax Send
                            If .EnableCopy2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                            End If

                            '［条件分岐］n.FunctionLimit.IsEnableScan ver53.AuthMode.FunctionLimit.EnableScan
                            'A.	Copy
                            'B.	Print & Send
                            'C.	Scan (for Email/ Scan to Folder/ Scan to USB)
                            'D.	Fax Send
                            If .EnableScan2 = "Off" Then
                                ' Only IsEnableScan is derived here; IsEnableScanToUsb is not
                                ' touched and keeps the copied value.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                            End If

                            '［条件分岐］n.FunctionLimit.IsEnableFaxSend ver53.AuthMode.FunctionLimit.EnableFaxSend
                            'A.	Copy
                            'B.	Print & Send
                            'C.	Doc Filing
                            'D.	Scan (for Email/ Scan to Folder/ Scan to USB)
                            'E.	Fax Send
                            If .EnableFaxSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                            End If
                        End With
                    End With
                End With

                ''［呼出し］iii.TrackMode ver53.TrackMode
                With .TrackMode
                    '［値設定］a.TrackType ver53.TrackMode.TrackType
                    .TrackType = source.TrackMode.TrackType
                    '［値設定］b.UserSelect OnWithUserAuthentication ver53.TrackMode.TrackType
                    If (.TrackType = "UserSelect") Then
                        ' Only "UserSelect" is resolved. The bulk option passed in by the caller
                        ' picks "OnWithUserAuthentication" when True and "None" when False. Every
                        ' other track type is copied unchanged.
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With


                ''［呼出し］iv.PublicUserSetting ver53. PublicUserSetting
                With .PublicUserSetting
                    '［値設定］a.AuthNo ver53. PublicUserSetting.AuthNo
                    .AuthNo = source.PublicUserSetting.AuthNo
                    '［値設定］b.UserType ver53. PublicUserSetting.UserType
                    .UserType = source.PublicUserSetting.UserType
                    '［値設定］c.Address ver53. PublicUserSetting.Address
                    .Address = source.PublicUserSetting.Address
                    '［値設定］d.UserName ver53. PublicUserSetting.UserName
                    .UserName = source.PublicUserSetting.UserName
                    '［値設定］e.OverWritePassword ver53. PublicUserSetting.OverWritePassword
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    '［値設定］f.Password ver53. PublicUserSetting.Password
                    .Password = source.PublicUserSetting.Password
                    '［値設定］g.TargetTrackType ver53. PublicUserSetting.TargetTrackType
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    '［値設定］h.TrackID ver53. PublicUserSetting.TrackID
                    .TrackID = source.PublicUserSetting.TrackID
                    '［値設定］i.TrackName ver53. PublicUserSetting.TrackName
                    .TrackName = source.PublicUserSetting.TrackName
                    '［値設定］j.IconID ver53. PublicUserSetting.IconID
                    .IconID = source.PublicUserSetting.IconID
                    '-----------------------------------------------------------------------------------------------------------------
                    '［呼出し］k.TotalPrint ver53. PublicUserSetting.TotalPrint
                    With .TotalPrint
                        ' Limit and IsLimitOn are copied unchanged; no rule below touches them.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    '-----------------------------------------------------------------------------------------------------------------
                    '［呼出し］l.BwPrint ver53. PublicUserSetting.BwPrint
                    With .BwPrint
                        ' IsPrint copied here is overwritten by the colour/black rule at the end
                        ' of this method. IsLimitOn and Limit keep the copied values.
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    '-----------------------------------------------------------------------------------------------------------
                    '［呼出し］m.ColorPrint ver53. PublicUserSetting.ColorPrint
                    With .ColorPrint
                        ' As with BwPrint, IsPrint is overwritten later; IsLimitOn and Limit
                        ' survive.
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    '-----------------------------------------------------------------------------------------------------------------
                    '［呼出し］n.ColorSend ver53. PublicUserSetting.ColorSend
                    With .ColorSend
                        ' The copied IsSend is overwritten by the ColorSend rule at the end of
                        ' this method.
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                    '-----------------------------------------------------------------------------------------------------------------
                    '［呼出し］o.FunctionLimit ver53. PublicUserSetting.FunctionLimit
                    With .FunctionLimit
                        '［値設定］i.IsEnablePrint ver53. PublicUserSetting.FunctionLimit.IsEnablePrint
                        '［値設定］ii.IsEnableScan ver53. PublicUserSetting.FunctionLimit.IsEnableScan
                        '［値設定］iii.IsEnablePrintSend ver53. PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        '［値設定］iv.IsEnableCopy ver53. PublicUserSetting.FunctionLimit.IsEnableCopy
                        '［値設定］v.IsEnableFaxSend ver53. PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        '［値設定］vi.IsEnableBox ver53. PublicUserSetting.FunctionLimit.IsEnableBox
                        '［値設定］vii.IsEnableAddressManualInput ver53. PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        '［値設定］viii.IsEnableScanToUsb ver53. PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        ' As for the server limits, Print, Scan, PrintSend, Copy and FaxSend are
                        ' overwritten below from the "...2" strings. Box, AddressManualInput and
                        ' ScanToUsb keep the copied values.
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb


                        ' Same rule as the server limits: only the value "Off" disables; anything
                        ' else, Nothing included, enables.
                        With source.PublicUserSetting.FunctionLimit
                            '［条件分岐］i.EnablePrint2 ver53.PublicUserSetting.FunctionLimit.EnablePrint2
                            '   A.	Copy
                            '   B.	Print
                            '   C.	Doc Filing
                            '   D.	Scan (for Email/ Scan to Folder/ Scan to USB)
                            '   E.	Fax Send
                            If .EnablePrint2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                            End If

                            '［条件分岐］ii.EnablePrintSend2 ver53.PublicUserSetting.FunctionLimit.EnablePrintSend2
                            '   A.	Copy
                            '   B.	Print & Send
                            '   C.	Doc Filing
                            '   D.	Scan (for Email/ Scan to Folder/ Scan to USB)
                            '   E.	Fax Send
                            If .EnablePrintSend2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
                            End If

                            '［条件分岐］iii.EnableCopy2 ver53.PublicUserSetting.FunctionLimit.EnableCopy2
                            '   A.	Copy
                            '   B.	Print & Send
                            '   C.	Doc Filing
                            '   D.	Scan (for Email/ Scan to Folder/ Scan to USB)
                            '   E.	Fax Send
                            If .EnableCopy2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                            End If

                            '［条件分岐］iv.EnableScan2 ver53.FunctionLimit.EnableScan2
                            '   A.	Copy
                            '   B.	Print & Send
                            '   C.	Scan (for Email/ Scan to Folder/ Scan to USB)
                            '   D.	Fax Send
                            If .EnableScan2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                            End If

                            '［条件分岐］v.EnableFaxSend2 ver53.FunctionLimit.EnableFaxSend2
                            '   A.	Copy
                            '   B.	Print & Send
                            '   C.	Doc Filing
                            '   D.	Scan (for Email/ Scan to Folder/ Scan to USB)
                            '   E.	Fax Send
                            If .EnableFaxSend2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                            End If

                            '［条件分岐］vi.Print Color/Print Black
                            'A.	Copy
                            'B.	Print & Send
                            'If Print & Send = All or Copy = All then
                            '  	- Print Color = True
                            '  	- Print Black = True
                            If ((.EnablePrint2 = "All") _
                               OrElse (.EnablePrintSend2 = "All") _
                               OrElse (.EnableCopy2 = "All")) Then
                                ' "All" in any of the three wins over "BlackOnly". Example:
                                ' EnablePrint2 = "BlackOnly" and EnableCopy2 = "All" turn on both
                                ' colour and black printing. EnablePrint2 counts here too,
                                ' although the comment above lists only Copy and Print & Send.
                                dest.PublicUserSetting.ColorPrint.IsPrint = True
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                                'If Print & Send = Black Only  or Copy = Black Only then
                                '  	- Print Color= False
                                '  	- Print Black = True
                            ElseIf ((.EnablePrint2 = "BlackOnly") _
                               OrElse (.EnablePrintSend2 = "BlackOnly") _
                               OrElse (.EnableCopy2 = "BlackOnly")) Then
                                ' Reached only when none of the three is "All" and at least one is
                                ' "BlackOnly": black printing stays on, colour goes off.
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                                'Else=> Off
                            Else
                                ' Any other combination, including three "Off" values or
                                ' unrecognised strings, turns both off. Example: all three "Off"
                                ' gives ColorPrint.IsPrint = False and BwPrint.IsPrint = False.
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = False
                            End If

                            '［条件分岐］vii.ColorSend
                            'A.	Fax Send
                            'B.	Scan (for Email/ Scan to Folder/ Scan to USB)
                            'If Scan (for Email/ Scan to Folder/ Scan to USB) = Off and Fax Send2 = Off then
                            '  	- Color Send = False
                            'Else
                            '  	Color Send = True
                            If ((.EnableScan2 <> "Off") _
                               OrElse (.EnableFaxSend2 <> "Off")) Then
                                ' Colour send stays on unless both EnableScan2 and EnableFaxSend2
                                ' equal "Off". Example: EnableScan2 = "Off" and EnableFaxSend2 =
                                ' "BlackOnly" gives IsSend = True.
                                dest.PublicUserSetting.ColorSend.IsSend = True
                            Else
                                dest.PublicUserSetting.ColorSend.IsSend = False
                            End If
                        End With
                    End With
                End With
            End With
            ' Returns dest itself, the value the caller's ByRef variable also holds.
            Return dest
        End Function

        ''' <summary>
        ''' convert ActiveDirectoryDomainInfo from v53 to v401
        ''' </summary>
        ''' <param name="source">object v53</param>
        ''' <returns>object v401</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                            As DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Converts a single domain entry, despite the name; the caller runs it once per list
            ' element. Index is copied, not renumbered, so gaps or repeats in v53 indexes carry
            ' over.
            Dim destItem As New DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With destItem
                '［値設定］a.Index ver53.ActiveDirectoryDomainInfoList.Index
                .Index = source.Index
                '［コレクション操作］i.Entry ver53.ActiveDirectoryDomainInfoList.Entry
                .Entry = source.Entry
                '［値設定］ii.ActiveDirectoryDomain ver53.ActiveDirectoryDomainInfoList.ActiveDirectoryDomain
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return destItem
        End Function
#End Region
    End Class
End Namespace
