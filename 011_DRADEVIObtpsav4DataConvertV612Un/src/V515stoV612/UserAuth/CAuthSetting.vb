' Converts a V515s user authentication setting into its V612 form. ConvertItem creates or reuses
' the destination. It then copies the common mode, the authentication mode with its server setting
' and function limits, the track mode and the public user setting with its limits and permissions.
' Beyond straight copies, it derives the string-valued permissions such as EnablePrint2 and
' EnableScan2 from the boolean switches; for the public user these also depend on the colour print
' and colour send flags. ConvertList converts one Active Directory domain entry and is called once
' per entry while the domain list is rebuilt.
Namespace V515stoV612.UserAuth
    Public Class CAuthSetting

#Region "変換処理"
        ''' <summary>
        ''' dest is ByRef: passing Nothing makes a new setting that also lands in the caller's
        ''' variable, while a passed object is updated in place. The nested mode, server, limit and
        ''' public user objects are written into but never created here, so they must already exist
        ''' on dest, and every matching source object must be non-Nothing.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV515s.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DataObjectV612.Device.UserAuth.CAuthSetting) As DataObjectV612.Device.UserAuth.CAuthSetting

            '定義
            Dim iLoop As Integer = 0

            '新規作成
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.UserAuth.CAuthSetting()
            End If

            '共通設定
            With dest
                'コモンモード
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

                    'サーバ設定
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The domain list is always replaced by a new empty one, so entries
                        ' already in dest are dropped and the result holds exactly the source
                        ' entries, in source order.
                        .ActiveDirectoryDomainInfoList = New DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                        ' Count - 1 makes the loop run zero times for an empty source list;
                        ' reading Count needs that list to be non-Nothing.
                        For iLoop = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iLoop)))
                        Next

                        '機能制限
                        With .FunctionLimit
                            ' The boolean switches are copied as they are, and the lines below
                            ' derive the string forms from the same source booleans, so both views
                            ' agree.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser

                            'プロパティ変換対応
                            'Copy
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                                ' Each server-side boolean maps to "All" when true and "Off" when
                                ' false. The server side never yields "BlackOnly".
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            'Scan
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If

                            'Print
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If

                            'Send
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If

                            'プロパティ変換対応
                            'Print
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint Then

                                .EnablePrint2 = "All"

                            Else
                                .EnablePrint2 = "Off"
                            End If

                        End With
                    End With
                End With


                With .TrackMode
                    ' Only the track type is copied from the track mode.
                    .TrackType = source.TrackMode.TrackType
                End With




                With .PublicUserSetting
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    ' Address, name, password and track fields are copied verbatim;
                    ' OverWritePassword is copied alongside Password without changing it.
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    .IconID = source.PublicUserSetting.IconID
                    With .TotalPrint
                        ' Limits are copied as plain values together with their on/off switches;
                        ' no range checks happen here.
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
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser

                        ' For the public user, print has three outcomes: "Off" when printing is
                        ' disabled, otherwise "All" if colour printing is allowed, else
                        ' "BlackOnly" if black-and-white printing is allowed. For example,
                        ' IsEnablePrint True, ColorPrint.IsPrint False and BwPrint.IsPrint True
                        ' gives "BlackOnly". If printing is enabled but neither IsPrint flag is
                        ' set, no branch runs and EnablePrint2 keeps whatever dest already held.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"

                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"

                            End If

                        Else
                            .EnablePrint2 = "Off"

                        End If

                        'プロパティ変換対応
                        'PrintSend
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            ' Print-and-send follows the same colour-then-black-and-white print
                            ' rule as Print, including leaving the value as it was when neither
                            ' print flag is set.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrintSend2 = "All"

                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrintSend2 = "BlackOnly"

                            End If

                        Else
                            .EnablePrintSend2 = "Off"

                        End If

                        ' Scan reads ColorSend.IsSend instead of the print flags and, when
                        ' enabled, has only two outcomes: "All" with colour send allowed,
                        ' "BlackOnly" otherwise. Unlike Print, it therefore always assigns a
                        ' value. For example, IsEnableScan True with ColorSend.IsSend False gives
                        ' "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"

                            Else
                                .EnableScan2 = "BlackOnly"

                            End If

                        Else
                            .EnableScan2 = "Off"

                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            ' Copy is decided by the print flags rather than the send flag,
                            ' checking colour first and then black-and-white, as Print does.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnableCopy2 = "All"

                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnableCopy2 = "BlackOnly"

                            End If

                        Else
                            .EnableCopy2 = "Off"

                        End If

                        ' Fax send uses the same ColorSend rule as Scan, so with fax enabled it is
                        ' "All" or "BlackOnly" and is never left unassigned.
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableFaxSend2 = "All"

                            Else
                                .EnableFaxSend2 = "BlackOnly"

                            End If

                        Else
                            .EnableFaxSend2 = "Off"

                        End If

                    End With
                End With
            End With

            ' The returned object is the same one now held in dest, so the caller may use either.
            Return dest
        End Function

        ''' <summary>
        ''' Converts a single domain entry: a new V612 entry receives the source's Index, Entry and
        ''' domain name, so the rebuilt list holds new entry objects.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV515s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                                                                                    As DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim _dest As New DataObjectV612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With _dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return _dest
        End Function


#End Region
    End Class
End Namespace
