' Converts V40 user-authentication settings into their V5211 form. ConvertItem copies the common,
' authentication, tracking and public-user sections, turning string flags into Booleans through
' CCommon.ChengeBoolean and deriving the All/BlackOnly/Off function limits from the old print and
' send switches. The ConvertList overloads either copy an Active Directory domain entry across
' unchanged, or build an authentication-server entry from a V40 server setting or from a domain
' entry. The two server-entry builders finish by passing the new entry's edit flag through
' SetEditFlag.
Imports dest = DRADEVIO.bt.psa.v4.DataObjectV5211
Imports source = DRADEVIO.bt.psa.v4.DataObjectV40

Namespace V40tov5211.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' Writes into the supplied dest when one is given, otherwise creates it; because dest is
        ''' ByRef, the caller's variable also receives the new object. Every nested section of
        ''' source is dereferenced directly, so each must be non-Nothing.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As source.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As dest.Device.UserAuth.CAuthSetting) As dest.Device.UserAuth.CAuthSetting
            If dest Is Nothing Then dest = New dest.Device.UserAuth.CAuthSetting

            With dest
                Dim i As Integer = 0
                Dim authtype As String

                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' The V40 common-mode switches are strings: empty or Nothing becomes False,
                    ' and text that CBool cannot read throws.
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                With .AuthMode
                    authtype = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)

                End With

                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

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

                    ' The first five limits come from V40 string flags, while IsEnableScanToUsb is
                    ' already Boolean on both sides and is copied as is.
                    With .FunctionLimit
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean( _
                            source.PublicUserSetting.FunctionLimit.EnablePrintSend)

                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean( _
                            source.PublicUserSetting.FunctionLimit.EnableFaxSend)

                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        ' Print limit is Off when printing is disabled, otherwise All when colour
                        ' printing is allowed and BlackOnly when only black-and-white printing is.
                        ' For example, IsEnablePrint True, ColorPrint.IsPrint False and
                        ' BwPrint.IsPrint True gives BlackOnly. If both print switches are False,
                        ' EnablePrint2 is not assigned and keeps whatever value dest already had.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        ' Scan has no black-and-white switch to consult: with scanning enabled,
                        ' the colour-send switch alone decides between All and BlackOnly.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        ' Copy reuses the print switches, so copy and print limits agree whenever
                        ' both functions are enabled. The same unassigned case arises when neither
                        ' print switch is set.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        ' Fax sending follows the same colour-send rule as scanning, so it never
                        ' stays unassigned.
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

                    ' The function limits above read the V40 Boolean ColorSend.IsSend, whereas
                    ' this copies the colour-send setting from its string form Send.
                    With .ColorSend
                        .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With


                End With


            End With

            Return dest

        End Function


        ''' <summary>
        ''' Copies index, entry and domain name unchanged, creating dest when it is Nothing. As with
        ''' ConvertItem, a newly created object also reaches the caller through the ByRef argument.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth. _
                                                            Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth. _
                                                            Parameter.CActiveDirectoryDomainInfo) _
                                                            As DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds a single server entry from the V40 server setting. Index is always 1 and
        ''' IsEntryInfo is always True, and the server name is taken from whichever source field
        ''' belongs to the server type.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth. _
                                                    Parameter.CServerSetting) As DataObjectV5211.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim targetObject As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter. _
                                        CAuthenticationServerInfo

            With targetObject
                ' Only the three type names below are handled; any other ServerType returns the
                ' new object with none of its fields set here.
                Select Case source.ServerType

                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' Visual Basic passes a property ByRef by copying it in and writing it
                        ' back afterwards, so SetEditFlag's change reaches the entry.
                        SetEditFlag(.EditFlag)

                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        ' For Nds, the tree name serves as the server name and the context is
                        ' stored beside it.
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext
                        SetEditFlag(.EditFlag)

                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain
                        SetEditFlag(.EditFlag)

                End Select
            End With

            Return targetObject

        End Function

        ''' <summary>
        ''' Builds a server entry from one V40 domain entry. Unlike the overload above, index and
        ''' entry state come from the source, with Entry parsed from its string form.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth. _
                                                                            Parameter.CActiveDirectoryDomainInfo) _
                                                                            As DataObjectV5211.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim targetObject As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter. _
                                                            CAuthenticationServerInfo

            With targetObject
                .Index = source.Index
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return targetObject

        End Function


        ''' <summary>
        ''' Only OnError is changed, to Registered; every other flag is left as it was.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV5211.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.OnError
                    enmEditFlag = DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select
        End Sub
    End Class
End Namespace
