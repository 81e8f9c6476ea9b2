' Converts V422 user-authentication settings into the V401 shape. ConvertItem walks the source
' section by section: common mode, then auth mode with its server setting and function limits,
' then track mode, then the public user with its print and send limits. It writes each value into
' the matching V401 member and creates the destination when the caller passes Nothing. Values are
' copied unchanged except the server type, where one V422 name is mapped to another. ConvertList
' turns one Active Directory domain entry into a new V401 entry, and ConvertItem calls it once per
' entry while rebuilding the domain list.
Namespace V422toV401.UserAuth
    ''' <summary>
    ''' Class D[U\[ÝèÌïÖ·NX
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' !D[U\[ÝèIuWFNgðïÖ·B
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CAuthSetting _
                                           , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CAuthSetting
            ' idx is the loop index for the domain list below. Because dest is ByRef, a Nothing
            ' argument is replaced by a new object that the caller also sees. A non-Nothing dest
            ' is updated in place, so members not written here keep their earlier values. Every
            ' source section read here is dereferenced without checks and must not be Nothing.
            Dim idx As Integer = 0

            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CAuthSetting

            With dest
                ' CommonMode 
                With .CommonMode
                    ' LimitAction and the two no-authentication print and pull-scan flags are
                    ' copied as-is into the CommonMode object already on dest.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                ' AuthMode 
                With .AuthMode
                    ' Only these five fields and ServerSetting are written into the V401 AuthMode;
                    ' no other V422 AuthMode member is read.
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin
                    'V4 MFP non use
                    'V4 non support AuthCardType
                    'V4 non support AuthCardTypeSetting
                    ' ServerSetting 
                    With .ServerSetting
                        ' V4¾èU.8-9
                        If source.AuthMode.ServerSetting.ServerType = "NdsOverTcpIp" Then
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


                        ' The domain list is replaced by a new one rather than appended to, so
                        ' converting again into an existing dest does not duplicate entries.
                        ' Entries are added in source order; for example, a two-entry source gives
                        ' V401 entries from positions 0 and 1, and an empty source leaves the list
                        ' empty.
                        .ActiveDirectoryDomainInfoList = New DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For idx = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1 Step 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(idx)))
                        Next
                        ' The same eight flags as the public user's FunctionLimit below are copied
                        ' one to one. The order of the assignments differs there, but each
                        ' assignment is independent, so the order has no effect.
                        With .FunctionLimit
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
                    'V4 non support CardServerSetting
                    'V4 non support LocalServerSetting
                End With
                ' TrackMode 
                With .TrackMode
                    ' Track mode carries only TrackType across.
                    .TrackType = source.TrackMode.TrackType
                End With
                'V4 MFP non use 
                With .PublicUserSetting
                    ' Identity, password and track fields are copied verbatim. OverWritePassword
                    ' is copied next to Password but is not consulted here.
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
                    'Copy V4 non support 
                    'V4 non support CustomFunction
                    'V4 non support CustomFunction2
                    'PcPrint V4 non support 
                    '^Unity\[U
                    'LdapAuthentication V4 non support 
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
                    'V4 MFP non use
                    'V4 MFP non use
                    '^Unity\[U
                    '^Unity\[U
                    'V4 non support 
                    'V4 non support 
                    'V4 non support 
                    'V4 non support 
                    'V4 non support 
                    'V4 non support 
                    'V4 non support 
                    'V4 non support 
                    'V4 non support 
                    With .TotalPrint
                        ' Each print limit keeps its on/off switch next to its numeric Limit,
                        ' copied with no range check or conversion.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With
                    'V4 non support FaxReception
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
                    ' Color sending carries only IsSend across.
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                    'V4 non support FaxTransmission
                    'V4 non support PcPrint
                End With
            End With

            ' The object held in dest is returned, so the return value and the ByRef argument
            ' refer to one instance.
            ConvertItem = dest

        End Function

        ''' <summary>
        ''' !DfBN^înñR[NV[gïÖ··é
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
        As DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Converts a single domain entry, not a list. Index is copied from the source rather
            ' than derived from the position at which ConvertItem adds the entry.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            ConvertList = dest
        End Function

    End Class


End Namespace
