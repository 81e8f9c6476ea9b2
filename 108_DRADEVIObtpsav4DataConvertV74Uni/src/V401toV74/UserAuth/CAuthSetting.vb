' Converts the V401 user-authentication setting into the V74 form. ConvertItem copies the common,
' auth, server, track and public-user blocks field by field. It uses ConvertList for each Active
' Directory domain entry. It also derives the V74 string-valued function limits ("All",
' "BlackOnly", "Off") from the V401 boolean flags. A caller can pass an existing V74 object to
' fill in, or Nothing to get a new one.
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401
Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth

Namespace V401toV74.UserAuth
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As V401.Device.UserAuth.CAuthSetting, ByRef dest As V74.Device.UserAuth.CAuthSetting) As V74.Device.UserAuth.CAuthSetting
            ' Loop counter for the Active Directory domain list below.
            Dim index As Integer = 0
            ' The V74 object is created only when the caller passes Nothing. Otherwise the given
            ' object is updated in place and returned, and the ByRef parameter holds the same
            ' instance.
            If (dest Is Nothing) Then
                dest = New V74.Device.UserAuth.CAuthSetting
            End If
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
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The domain list is always replaced with a new list before filling.
                        ' Entries from an earlier conversion into the same destination do not
                        ' survive, and the result has exactly as many entries as the source.
                        .ActiveDirectoryDomainInfoList = New V74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' Entries keep their source order. An empty source list leaves the new
                        ' list empty.
                        For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                        Next

                        With .FunctionLimit
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            ' For the server function limit, each derived setting has only two
                            ' states: a true V401 flag gives "All" and a false one gives "Off".
                            ' For example, IsEnableCopy = True gives EnableCopy2 = "All".
                            ' "BlackOnly" never appears in this block.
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
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With
                ' Public-user fields, including the password and its overwrite flag, are copied
                ' unchanged. The counter blocks that follow copy both the limit value and whether
                ' that limit is switched on.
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
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        ' The public-user limits below take the colour and black-and-white
                        ' settings into account, so each derived setting can take three values.
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        'enable
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            'print
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                ' The colour check comes before black-and-white, so when both
                                ' ColorPrint.IsPrint and BwPrint.IsPrint are true the result is
                                ' "All". When only BwPrint.IsPrint is true the result is
                                ' "BlackOnly".
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                ' If print is enabled but neither colour nor black-and-white
                                ' printing is allowed, EnablePrint2 is not assigned and keeps the
                                ' value already in dest. The print-send and copy branches behave
                                ' the same way.
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        ' Print-send uses the same colour and black-and-white print flags as
                        ' print, not the send flag.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            'printsend
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            'colorscan
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy follows the print rule: colour print gives "All",
                        ' black-and-white-only print gives "BlackOnly", and a disabled copy flag
                        ' gives "Off".
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            'copy
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                            'faxsend
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                ' Fax send follows the same two-way rule as scan, so colour send
                                ' permission alone decides between "All" and "BlackOnly".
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
        ''' CActiveDirectoryDomainInfoの変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As V401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' A new V74 entry is built for each call, copying the index, the entry field and the
            ' domain name unchanged.
            Dim item As New V74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            item.Index = source.Index
            item.Entry = source.Entry
            item.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            Return item
        End Function
    End Class
End Namespace
