' Copies user authentication settings from the V421 model to V34. ConvertItem writes the common
' mode, the auth mode with its server settings and function limits, the track mode and the public
' user settings into the destination, creating it when it is Nothing. Sub-objects such as
' CommonMode and AuthMode are written in place, so the destination must already expose them. Apart
' from the server type rename, values pass unchanged. The Active Directory domain list is rebuilt,
' with each entry converted by ConvertList.
Namespace V421toV34.UserAuth
Public Class CAuthSetting

    ''' <summary>
    ''' Convert CAuthSetting object of DataObjectV421 to DataObjectV34
    ''' </summary>
    ''' <param name="source">[IN] Source object</param>
    ''' <param name="dest">[OUT] Destination object</param>
    ''' <returns>Destination object</returns>
    Public Shared Function ConvertItem( _
        ByVal source As DataObjectV421.Device.UserAuth.CAuthSetting, _
        ByRef dest As DataObjectV34.Device.UserAuth.CAuthSetting) _
        As DataObjectV34.Device.UserAuth.CAuthSetting

        Dim i As Integer = 0
        ' CConvertDevice passes Nothing here, so this branch creates the object it receives back.
        If dest Is Nothing Then
            dest = New DataObjectV34.Device.UserAuth.CAuthSetting
        End If

        With dest
            ' Common mode setting
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With

            ' Auth mode setting
            With .AuthMode
                .AuthType = source.AuthMode.AuthType
                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
                .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                With .ServerSetting
                    ' Check server type(value of "NdsOverTcpIp" is not correct in V4.1(.X))
                    ' If data exist value "NdsOverTcpIp", it will be convert to "Nds".
                    If source.AuthMode.ServerSetting.ServerType = "NdsOverTcpIp" Then
                        ' Only the exact value "NdsOverTcpIp" is rewritten, e.g. "NdsOverTcpIp"
                        ' becomes "Nds"; any other string, including Nothing, is passed through
                        ' unchanged.
                        .ServerType = "Nds"
                    Else
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                    End If

                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                    ' The list is replaced by a new one, so entries already in an existing dest
                    ' are discarded; the default domain is copied without being checked against
                    ' the list.
                    .ActiveDirectoryDomainInfoList = New DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                    ' Entries are appended in source index order; the source list must not be
                    ' Nothing, and a count of 0 leaves the new list empty.
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                    Next

                    ' FunctionLimit
                    With .FunctionLimit
                        ' Each flag is copied by name; ScanToUsb and AddressManualInput are set in
                        ' a different order here than in the public user block, which has no
                        ' effect because the assignments are independent.
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                        .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                    End With
                End With
            End With

            ' Track mode setting
            With .TrackMode
                ' Track type is the only track mode value carried over.
                .TrackType = source.TrackMode.TrackType
            End With

            ' PublicUser setting
            With .PublicUserSetting
                ' The password and the OverWritePassword flag are copied as-is, without any check
                ' or transformation.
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

                With .FunctionLimit
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                End With
                With .TotalPrint
                    ' Print limits are copied without range checks, so out-of-range V421 values
                    ' reach V34 unchanged.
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
                    ' Only the IsSend flag exists for ColorSend; no limit is copied.
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With
            End With
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Convert ActiveDirectoryDomainInfoList of DataObjectV421 to DataObjectV34
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' Converts a single domain entry despite its name, and always returns a new object with
        ' Index, Entry and domain copied.
        Dim adUser As DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
          = New DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        With adUser
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return adUser
    End Function

End Class

End Namespace
