' Converts user-authentication settings from the V345 data object to the V521 one. ConvertItem
' copies the common, authentication-mode, server, track and public-user settings field by field.
' It calls ConvertList once per domain entry to rebuild the domain info list. It also derives the
' V521 text-valued function limits, the properties ending in 2, from the V345 boolean flags.
' Server limits become simply All or Off, while public-user limits also consult the colour print,
' black-and-white print and colour send flags to choose between All and BlackOnly.
Option Strict On
Option Explicit On


Namespace V345toV521.UserAuth
    Public Class CAuthSetting

        ''' <summary>
        ''' A Nothing dest is replaced by a new object that the caller also sees; a supplied dest is
        ''' updated in place and returned. Nested objects such as CommonMode, AuthMode,
        ''' ServerSetting and PublicUserSetting are written into as they already exist on dest.
        ''' Every source sub-object read here must be non-null.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV521.Device.UserAuth.CAuthSetting) As DataObjectV521.Device.UserAuth.CAuthSetting
            Dim i As Integer
            ' オブジェクトの生成
            If dest Is Nothing Then
                dest = New DataObjectV521.Device.UserAuth.CAuthSetting
            End If

            With dest

                '追加パラメータのコピー
                'CommonMode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                'AuthMode
                With .AuthMode

                    ' Mode flags, the assigned user and the public-user and box-admin switches are
                    ' copied unchanged.
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    'ServerSetting
                    With .ServerSetting
                        ' Server type and the domain and tree fields are copied as plain values
                        ' with no validation or lookup.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The domain info list is always replaced by a new one, so entries from a
                        ' reused dest are dropped. One converted entry is added per source entry
                        ' in order, and an empty source leaves the new list empty.
                        .ActiveDirectoryDomainInfoList = New DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next i

                        'FunctionLimit
                        With .FunctionLimit
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox

                            ' Server-side limits have no colour level: each value ending in 2 is
                            ' All when the matching boolean is True and Off otherwise. For
                            ' example, IsEnableCopy False gives EnableCopy2 = Off. No text value
                            ' is set for the box flag.
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                        End With
                    End With
                End With

                'Track
                With .TrackMode
                    ' Only the track type is carried over for track mode.
                    .TrackType = source.TrackMode.TrackType
                End With

                'PublicUser
                With .PublicUserSetting
                    ' Identity, password and track fields are copied unchanged; the password is
                    ' copied whatever OverWritePassword holds.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    'TotalPrint
                    With .TotalPrint
                        ' Counter limits and their on/off switches are copied as numbers and flags
                        ' without range checks.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    'BwPrint
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    'ColorPrint
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    'ColorSend
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    'FunctionLimit
                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox

                        ' Print, print-send and copy use the print colour flags. When the function
                        ' is enabled, a user allowed colour printing gets All, and otherwise a
                        ' user allowed black-and-white printing gets BlackOnly. For example,
                        ' IsEnablePrint True, ColorPrint.IsPrint False and BwPrint.IsPrint True
                        ' gives EnablePrint2 = BlackOnly. If neither print flag is True, the value
                        ' is not assigned and keeps what dest already held.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        ' Print-send follows the same colour and black-and-white print flags as
                        ' print, not ColorSend.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        ' Scan and fax send use ColorSend instead and have only two outcomes when
                        ' enabled: All if colour sending is allowed, else BlackOnly. Because of
                        ' this, these two values are assigned on every path.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        ' Copy repeats the print rule, including leaving EnableCopy2 untouched
                        ' when both print flags are False.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        ' Fax send mirrors the scan rule, so ColorSend False with fax enabled
                        ' gives EnableFaxSend2 = BlackOnly.
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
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

            Return dest

        End Function

        ''' <summary>
        ''' Converts one domain entry, not a list: it returns a new object with Index, Entry and the
        ''' domain name copied, so the source entry is never added to the V521 list itself.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim dest As New DataObjectV521.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo


            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function


    End Class
End Namespace
