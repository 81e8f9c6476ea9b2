' Converts the older user-authentication setting into the newer layout. ConvertItem walks the
' common, auth, server, track and public-user sections, copying each field into the destination's
' existing sub-objects. It calls ConvertList once per Active Directory domain entry. Beyond plain
' copies, it derives the newer text-valued function limits (All, BlackOnly, Off) from the older
' boolean enable flags. For the public user it also uses the colour and black-and-white print
' settings and the colour-send setting. A Nothing destination is replaced by a new object, which
' the caller also receives through ByRef.
Imports CAuthSettingV52 = DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CAuthSetting
Imports CActiveDirectoryDomainInfoV52 = DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

Namespace V421tov52.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' Convert from AuthSettingV421 to AuthSettingV52
    ''' </summary>
    ''' <param name="source">authSettingV421</param>
    ''' <param name="dest">authSettingV52</param>
    ''' <returns>authSettingV52</returns>
    Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.UserAuth.CAuthSetting, ByRef dest As CAuthSettingV52) As CAuthSettingV52

        '#2.build parameter
        Dim index As Integer = 0

        ' When dest already exists, only the fields set below are overwritten and every other
        ' field keeps its value. This matters for the public-user text limits that are sometimes
        ' left unassigned further down. source and each nested section are read without a Nothing
        ' check.
        If dest Is Nothing Then

            'Generate new dest data
            dest = New CAuthSettingV52

        End If

        With dest
            'common mode
            With .CommonMode
                ' Sections such as CommonMode, AuthMode and ServerSetting are not replaced; their
                ' fields are written into the objects dest already holds.
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With
            'auth mode
            With .AuthMode
                .AuthType = source.AuthMode.AuthType
                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                'ServerSetting
                With .ServerSetting
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    'V6333(AccessConnect)
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' The domain list is always replaced by a new one, so entries already in dest
                    ' are dropped. Each source entry is then converted by ConvertList and added in
                    ' the same order, and an empty source list yields an empty list.
                    .ActiveDirectoryDomainInfoList = New DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                    Next
                    'FunctionLimit
                    With .FunctionLimit
                        ' The eight booleans are copied as they are. The five text limits that
                        ' follow each depend only on their own boolean: True gives All and False
                        ' gives Off, so BlackOnly never arises for the server setting. Box,
                        ' ScanToUsb and address manual input get no text counterpart.
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                        'V433 Print Limitation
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
            'track
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With
            'public User
            With .PublicUserSetting
                ' Public-user identity, password, track and icon values are carried over
                ' unchanged, as are the limit values and flags of the print sections below.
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
                'total printing limit
                With .TotalPrint
                    .Limit = source.PublicUserSetting.TotalPrint.Limit
                    .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                End With
                'bw printing limit
                With .BwPrint
                    .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .Limit = source.PublicUserSetting.BwPrint.Limit
                End With
                'color printing limit
                With .ColorPrint
                    .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .Limit = source.PublicUserSetting.ColorPrint.Limit
                End With
                'color sending
                With .ColorSend
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With
                'function limit
                With .FunctionLimit
                    ' All eight booleans are copied first. The text limits are then derived from
                    ' them combined with the colour and black-and-white print settings and the
                    ' colour-send setting.
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    'V433 Print Limitation
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                        ' Print, print-send and copy share one rule. Disabled gives Off. Enabled
                        ' gives All when colour printing is allowed, otherwise BlackOnly when
                        ' black-and-white printing is allowed. If neither is allowed, no value is
                        ' assigned and the field keeps what dest held before. Example:
                        ' IsEnablePrint True, ColorPrint.IsPrint False and BwPrint.IsPrint True
                        ' give BlackOnly.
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
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                        ' Scan and fax-send depend on ColorSend.IsSend instead, and every case
                        ' assigns a value. Enabled with colour sending gives All, enabled without
                        ' it gives BlackOnly, and disabled gives Off. Example: IsEnableScan True
                        ' and IsSend False give BlackOnly.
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
    ''' Builds one newer domain entry from one older entry, copying Index, Entry and the domain
    ''' name. A new object is created on each call, so no two entries in the converted list share an
    ''' instance.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As CActiveDirectoryDomainInfoV52

        Dim ActiveDirectoryDomainInfo As New CActiveDirectoryDomainInfoV52

        With ActiveDirectoryDomainInfo
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return ActiveDirectoryDomainInfo

    End Function

End Class
End Namespace
