' Converts a user authentication setting from the V512s data objects into the V67 ones.
' ConvertItem copies the common mode, authentication mode with its server setting and function
' limits, track mode and public user setting into a destination, which it creates when given
' Nothing. It calls ConvertList once per Active Directory domain entry to build the new domain
' list. Besides copying each Boolean permission, it derives the V67 string permissions ending in 2
' as "All", "BlackOnly" or "Off". For server limits it uses the enable flag alone; for public user
' limits it also uses the colour and black-and-white flags.
Imports V512s = DRADEVIO.bt.psa.v4.DataObjectV512s
Imports V67 = DRADEVIO.bt.psa.v4.DataObjectV67

Namespace V512stoV67.UserAuth

Public Class CAuthSetting

    ''' <summary>
    ''' 端末設定の変換 
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先(null可)</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(source As V512s.Device.UserAuth.CAuthSetting, ByRef dest As V67.Device.UserAuth.CAuthSetting) As V67.Device.UserAuth.CAuthSetting

        ' This indexes the source domain list in the loop below; the destination list is only
        ' appended to.
        Dim DestPosition As Integer = 0

        ' When dest is Nothing a new setting is created; because dest is ByRef, the caller's
        ' variable receives it too, which is how the buff variable in the device converter gets
        ' filled.
        If dest Is Nothing Then
            dest = New V67.Device.UserAuth.CAuthSetting()
        End If

        With dest


            ' CommonMode, AuthMode, TrackMode, PublicUserSetting and their nested objects are
            ' written into, not created, so they must already exist on dest, and their source
            ' counterparts must be non-Nothing.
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

                ' The server type, domain names, NDS values and password-authentication flag are
                ' copied unchanged, including the default Active Directory domain alongside the
                ' list built below.
                With .ServerSetting
                    .ServerType = source.AuthMode.ServerSetting.ServerType
                    .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                    .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                    .NdsTree = source.AuthMode.ServerSetting.NdsTree
                    .NdsContext = source.AuthMode.ServerSetting.NdsContext
                    .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                    .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    ' The domain list is always replaced with a new one, so entries already in
                    ' dest are discarded; an empty source list leaves it empty.
                    .ActiveDirectoryDomainInfoList = New V67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                    For DestPosition = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        ' Each entry becomes a fresh V67 object in source order, so position i
                        ' here matches position i in the source list.
                        .ActiveDirectoryDomainInfoList.Add(UnityToUnity.V512stoV67.UserAuth.CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(DestPosition)))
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
                        .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser

                        ' Server-level 2 values depend on the enable flag alone, so they are only
                        ' ever "All" or "Off"; for example IsEnableCopy = True gives EnableCopy2 =
                        ' "All", never "BlackOnly".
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

            ' Only the track type is carried over for the track mode.
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With

            With .PublicUserSetting
                .AuthNo = source.PublicUserSetting.AuthNo
                .UserType = source.PublicUserSetting.UserType
                .Address = source.PublicUserSetting.Address
                .UserName = source.PublicUserSetting.UserName
                ' The overwrite flag and the password are copied as they are, with no change or
                ' check.
                .OverWritePassword = source.PublicUserSetting.OverWritePassword
                .Password = source.PublicUserSetting.Password
                .TargetTrackType = source.PublicUserSetting.TargetTrackType
                .TrackID = source.PublicUserSetting.TrackID
                .TrackName = source.PublicUserSetting.TrackName
                .IconID = source.PublicUserSetting.IconID

                ' Print limits and their on flags are copied directly; the IsPrint flags of
                ' BwPrint and ColorPrint copied here also feed the 2 values derived below.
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
                    ' ColorSend.IsSend is the colour flag later used for scan and fax send, not
                    ' for print.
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

                    ' For print, print-send and copy, colour permission wins over black-and-white.
                    ' Enabled with ColorPrint.IsPrint = True gives "All". Enabled with only
                    ' BwPrint.IsPrint = True gives "BlackOnly". If neither IsPrint flag is True,
                    ' the "2" value is "Off".
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then

                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrint2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrint2 = "BlackOnly"
                        Else
                            .EnablePrint2 = "Off"
                        End If
                    Else
                        ' A disabled function gives "Off" whatever the colour flags say; for
                        ' example IsEnablePrint = False with ColorPrint.IsPrint = True still
                        ' yields "Off".
                        .EnablePrint2 = "Off"
                    End If

                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then

                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrintSend2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrintSend2 = "BlackOnly"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    ' Scan uses ColorSend.IsSend instead of the print flags and has no Off branch
                    ' when enabled: IsEnableScan = True with IsSend = False gives "BlackOnly", and
                    ' with IsSend = True gives "All".
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then

                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    ' Copy follows the same colour-first rule as print; for example IsEnableCopy =
                    ' True, ColorPrint.IsPrint = False and BwPrint.IsPrint = True gives
                    ' "BlackOnly".
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then

                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnableCopy2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "BlackOnly"
                        Else
                            .EnableCopy2 = "Off"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then

                        ' Like scan, an enabled fax send is "BlackOnly" whenever ColorSend.IsSend
                        ' is not True, even though no black-and-white send flag is consulted.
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
    ''' Active Directory ドメイン情報のリスト変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(source As V512s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        ' Each call returns a new object with only Index, Entry and the domain name copied; the
        ' source entry is only read.
        Dim dest As New V67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

        With dest

            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain

        End With

        Return dest

    End Function

End Class
End Namespace
