' Converts a _V345 UserAuth CAuthSetting into the _V64 CAuthSetting. ConvertItem walks the common
' mode, the auth mode with its server setting, the track mode and the public user setting, copying
' fields as they stand. It calls ConvertList once per Active Directory domain entry. It also
' derives the string fields ending in 2 on both function limit objects. The server setting takes
' them from each single enable flag. The public user combines the enable flag with the colour
' print, black-and-white print or colour send flags. Both methods are Shared and keep no state.
Imports DRADEVIO.bt.psa.v4.DataObjectV64
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth.Parameter
Imports _V64_UserAuth = DRADEVIO.bt.psa.v4.DataObjectV64.Device.UserAuth

Imports _V345 = DRADEVIO.bt.psa.v4.DataObjectV345
Imports _V345_Device = DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports _V345_UserAuth = DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth
Imports _V345_Parameter = DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter

Namespace V345toV64.UserAuth
Public Class CAuthSetting


    ''' <summary>
    ''' dest is ByRef and is created here when Nothing, so the caller sees the new object and also
    ''' gets it back. Nested objects such as CommonMode, ServerSetting and FunctionLimit are written
    ''' through With blocks, so dest must already hold them; only ActiveDirectoryDomainInfoList is
    ''' replaced.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As _V345_UserAuth.CAuthSetting, ByRef dest As _V64_UserAuth.CAuthSetting) As _V64_UserAuth.CAuthSetting
        Dim indx As Integer = 0
        If dest Is Nothing Then
            dest = New _V64_UserAuth.CAuthSetting()
        End If

        With dest
            ' Common Mode to Common Mode
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With
            ' Auth Mode to Auth Mode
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


                    ' The list is replaced before the loop, so converting into an existing dest
                    ' yields exactly the source entries instead of adding to earlier ones; an
                    ' empty source leaves it empty.
                    .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList()

                    ' Entries keep their source order, and each becomes a separate object built by
                    ' ConvertList.
                    For indx = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(indx)))
                    Next

                    ' The booleans are copied first. Each of the five string fields that follow is
                    ' "All" when its source flag is True and "Off" otherwise, so IsEnableCopy True
                    ' gives EnableCopy2 "All". IsEnableBox has no string counterpart.
                    With .FunctionLimit
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox

                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                        End If


                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "Off"
                        End If

                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "Off"
                        End If

                    End With

                End With
            End With
            ' Track Mode to Track Mode
            With .TrackMode
                ' Only TrackType is carried over for the track mode.
                .TrackType = source.TrackMode.TrackType
            End With
            ' Public User Setting to Public User Setting
            With .PublicUserSetting
                ' Identity, password and track fields are copied unchanged, including Password and
                ' OverWritePassword.
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName

                ' Total Print
                With .TotalPrint
                    ' Each limit is copied with its on flag; the numeric Limit is not
                    ' range-checked here.
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                End With
                ' BW Print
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
                With .ColorSend
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With
                ' Function Limit
                With .FunctionLimit
                    ' Here the string fields depend on more than the enable flag. Print,
                    ' print-send and copy also use the colour and black-and-white print flags,
                    ' while scan and fax send use the colour send flag.
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox

                    ' With IsEnablePrint True, ColorPrint.IsPrint True gives "All" whatever
                    ' BwPrint says, and ColorPrint False with BwPrint True gives "BlackOnly". If
                    ' both are False, nothing is assigned, so EnablePrint2 keeps the value dest
                    ' already had. With IsEnablePrint False the result is "Off" regardless of the
                    ' print flags.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then		' Print
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then		   ' color
                            .EnablePrint2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then											'bw
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    ' Follows the same three-way rule as EnablePrint2, using the ColorPrint and
                    ' BwPrint flags rather than a send flag.
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then		' Print
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then		   ' color
                            .EnablePrintSend2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then											'bw
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    ' When scan is enabled there are only two outcomes: ColorSend.IsSend True
                    ' gives "All" and False gives "BlackOnly". Unlike print, a value is therefore
                    ' always assigned.
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then		' send
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    ' Copy uses the print flags, so a user with copy enabled who may print black
                    ' and white only gets EnableCopy2 "BlackOnly".
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then		' copy
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then		   ' color
                            .EnableCopy2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then											'bw
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    ' Fax send shares the scan rule and the same ColorSend flag, so EnableScan2
                    ' and EnableFaxSend2 agree whenever both functions are enabled.
                    If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then		' fax send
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

        Return dest
    End Function

    ''' <summary>
    ''' Converts a single entry, not a list, into a new CActiveDirectoryDomainInfo with Index, Entry
    ''' and the domain copied unchanged; ConvertItem calls it once per entry.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As _V345_Parameter.CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfo
        Dim dest As CActiveDirectoryDomainInfo
        dest = New CActiveDirectoryDomainInfo

        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest

    End Function

End Class
End Namespace
