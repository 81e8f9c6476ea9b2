' Converts a V345 user authentication setting into the V71 form. ConvertItem writes into an
' existing or new destination and copies the common, auth, server, track and public-user settings
' field by field. It rebuilds the Active Directory domain list by calling ConvertList once per
' entry. It also derives the V71 string-valued function limits ("All", "BlackOnly", "Off") from
' the V345 boolean limits, using the colour and black-and-white print and send flags for the
' public user. All nested objects on the destination must already exist, since only the domain
' list is created here.
Imports DRADEVIO.bt.psa.v4.DataConvertV23.Plugin.Utility.DataConverter

Namespace V345toV71.UserAuth

    Public Class CAuthSetting

#Region " Methods "

        ''' <summary>
        ''' Convert
        ''' </summary>
        ''' <param name="source">Source</param>
        ''' <param name="dest">Dest</param>
        ''' <returns>CAuthSetting</returns>
        ''' <remarks>CAuthSetting</remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV71.Device.UserAuth.CAuthSetting) As DataObjectV71.Device.UserAuth.CAuthSetting

            Dim i As Integer = 0

            ' Because dest is ByRef, a new instance created here reaches the caller, and the same
            ' object is returned. CConvertDevice passes Nothing, so a fresh setting is built in
            ' that path.
            If dest Is Nothing Then
                dest = New DataObjectV71.Device.UserAuth.CAuthSetting
            End If

            With dest
                ' Common Mode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                ' Auth Mode
                With .AuthMode
                    ' Auth mode values, including the auth type, are copied as they are, with no
                    ' mapping between versions.
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    ' Server Setting
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The domain list is always replaced by a new one, so entries already on a
                        ' reused destination are dropped. Entries are appended in source order,
                        ' one converted object each, and the source list must not be Nothing.
                        .ActiveDirectoryDomainInfoList = New DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next

                        ' v3.0/4.0/4.0.1/4.0.2/4.0.5 convert: CFunctionLimit
                        With .FunctionLimit

                            ' The V345 booleans are kept alongside the new string fields, so V71
                            ' holds both forms of each limit.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox

                            'Server limit AL - 343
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

                ' Track Mode
                .TrackMode.TrackType = source.TrackMode.TrackType

                ' Public User Setting
                With .PublicUserSetting
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    ' The public user's password and overwrite flag are copied as stored, without
                    ' change.
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    ' Total Print
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    ' B/W Print
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    ' Color Print
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    ' Color Send
                    .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend

                    ' v3.0 convert: CFunctionLimit
                    With .FunctionLimit
                        ' As on the server side, the booleans are copied first; the string limits
                        ' below are then derived from them.
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox

                        ' Print, print-send and copy use the print flags. With the function
                        ' enabled, colour print gives "All"; otherwise black-and-white print gives
                        ' "BlackOnly". A disabled function gives "Off". For example, IsEnablePrint
                        ' true, ColorPrint.IsPrint false and BwPrint.IsPrint true yields
                        ' "BlackOnly". When the function is enabled but neither print flag is set,
                        ' the string keeps whatever value dest already held.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        ' Scan uses the colour send flag instead and falls back to "BlackOnly"
                        ' without checking any black-and-white flag, so an enabled scan is always
                        ' "All" or "BlackOnly". For example, IsEnableScan true with
                        ' ColorSend.IsSend false gives "BlackOnly".
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        ' Fax send follows the same colour-send rule as scan.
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
        ''' Convert
        ''' </summary>
        ''' <param name="source">Source</param>
        ''' <returns>ActiveDirectoryDomainInfo</returns>
        ''' <remarks>ActiveDirectoryDomainInfo</remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Creates a new V71 domain entry on each call, copying the index, entry and domain
            ' name unchanged; ConvertItem calls it once per source entry.
            Dim dest As New DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

#End Region

    End Class

End Namespace
