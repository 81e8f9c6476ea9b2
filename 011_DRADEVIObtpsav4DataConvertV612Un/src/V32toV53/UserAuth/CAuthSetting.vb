' Converts the v3.2 user-authentication setting into the v5.3 shape. ConvertItem walks the source
' section by section: common mode, auth mode with its server setting, track mode, and public user.
' It turns v3.2 text flags into Booleans through CCommon.ChengeBoolean and derives the v5.3
' "All"/"BlackOnly"/"Off" permission strings from the v3.2 Boolean flags. The ConvertList
' overloads turn one v3.2 server setting or domain entry into v5.3 domain or authentication-server
' entries, and SetEditFlag adjusts the edit flag on the server entries they build. Option Strict
' Off lets the assignments between the two versions' properties compile with implicit conversions.
Option Strict Off

Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V32toV53.Common

Namespace V32toV53.UserAuth
    ''' <summary>
    ''' AuthSetting convert class
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting
        ''' <summary>
        ''' Convert v3.2 AuthSetting to v5.3 AuthSetting
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.CAuthSetting, _
                                                    ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting _
                                                    ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting
            ' Loop counter shared by the domain copy loop and the server-list loops below; each
            ' For statement resets it before use.
            Dim intTmp1 As Integer = 0

            ' dest is ByRef. When it is Nothing, a new setting is created, written back to the
            ' caller and also returned; an existing dest is filled in place. Nested sections such
            ' as CommonMode and AuthMode are written through and are not created here.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting
            End If

            With dest
                ' source and every section read below must not be Nothing, since none of them is
                ' null-checked.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' Text flags go through ChengeBoolean, so empty text becomes False and
                    ' unparseable text throws out of ConvertItem.
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                With .AuthMode
                    ' The source auth type is kept for the case-sensitive "Server" test below,
                    ' which decides whether real authentication server entries are built.
                    Dim strAuthtype As String = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting

                        With .FunctionLimit
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' ScanToUsb is copied as it stands rather than parsed by
                            ' ChengeBoolean.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                            ' The *2 strings come from the source's Boolean Is* flags, not from
                            ' the text parsed above, and the server setting only ever gets "All"
                            ' or "Off"; for example, IsEnableCopy True gives EnableCopy2 "All".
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

                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        '2010/11/07 v5.0
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The domain list is rebuilt from scratch, with one new entry per source
                        ' entry in the same order, through the ConvertList overload given a ByRef
                        ' dest of Nothing; the source list must not be Nothing.
                        .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For intTmp1 = 0 To (source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1)
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intTmp1), Nothing))
                        Next

                        ' intTmp2 is the next server index still to be filled; 1 means no entry
                        ' has been added yet.
                        Dim intTmp2 As Integer = 1

                        .AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' Only the "Server" auth type with ActiveDirectory, Nds or Ntlm adds real
                        ' entries; otherwise intTmp2 stays 1 and the padding below produces 20
                        ' blank entries.
                        If strAuthtype = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory the default server is the default
                                    ' domain name itself, while Nds and Ntlm use the index "1".
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    ' The first entry is the single v3.2 server setting with Index
                                    ' "1". At most 19 domain entries follow (intTmp1 0 to 18), so
                                    ' 3 domains leave intTmp2 at 5, and 25 domains add only 19 and
                                    ' leave it at 21.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intTmp2 = 2
                                    For intTmp1 = 0 To (source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1)
                                        If intTmp1 < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intTmp1)))
                                            intTmp2 = intTmp2 + 1
                                        End If

                                    Next

                                Case "Nds"
                                    ' DefaultServer points at index "1", the one entry built from
                                    ' the server setting.
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intTmp2 = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intTmp2 = 2
                            End Select

                        End If
                        '残りのium作成
                        If intTmp2 <= 20 Then
                            ' Pads the list with blank entries numbered intTmp2 to 20 so it always
                            ' holds 20. With 3 domains that is 1+3+16, Nds or Ntlm gives 1+19, no
                            ' server gives 20 blanks, and 19 or more domains skip the padding.
                            For intTmp1 = intTmp2 To 20
                                Dim objAuthServerInfo As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                objAuthServerInfo.Index = intTmp1.ToString()
                                .AuthenticationServerInfoList.Add(objAuthServerInfo)
                            Next

                        End If

                    End With
                End With

                With .TrackMode
                    ' Track mode carries over only its type.
                    .TrackType = source.TrackMode.TrackType
                End With

                With .PublicUserSetting
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    ' Public-user identity, password and track fields are copied unchanged.
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    With .FunctionLimit
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        ' For print, print-send and copy, the colour and black-and-white print
                        ' flags choose the level: ColorPrint.IsPrint gives "All", otherwise
                        ' BwPrint.IsPrint gives "BlackOnly". If neither is set, the enabled
                        ' function's *2 value is not assigned and keeps whatever dest already
                        ' held.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint Then
                                    .EnablePrint2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint Then
                                    .EnablePrintSend2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan and fax send look only at ColorSend.IsSend: colour allowed gives
                        ' "All", otherwise "BlackOnly", so an enabled scan or fax send is never
                        ' "Off".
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
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint Then
                                    .EnableCopy2 = "BlackOnly"
                                End If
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
                    ' The limit sections are filled after the *2 strings. The order does not
                    ' matter, because those strings read the source's Is* flags rather than these
                    ' destination values.
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    With .BwPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    With .ColorPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    With .ColorSend
                        ' ColorSend carries only the send flag, parsed from its v3.2 text.
                        .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With

            End With

            Return dest

        End Function


        'ActiveDirectoryDomainInfoListの変換
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Follows the same ByRef pattern as ConvertItem: a Nothing dest gets a new entry, so
            ' each call from the domain copy loop adds a separate object.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                ' Index and Entry are copied as they stand; Entry is not parsed into a Boolean
                ' here.
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest

        End Function

        ''' <summary>
        '''3.2のAuthenticationServerInfo(ServerSetting)を5.3のAuthenticationServerInfoに変換を行う
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Builds the single v3.2 server as a v5.3 server entry with Index "1" and IsEntryInfo
            ' True, taking its name from the domain, NDS tree or NTLM domain by server type; an
            ' unknown type returns a blank entry.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With dest
                Dim strServerType As String = source.ServerType
                Select Case strServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        ' V3の場合は単体指定なので、暫定的にserver名をactivedirectorydomainにしとく
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' EditFlag is a property passed ByRef, so VB copies its value in and
                        ' writes SetEditFlag's result back to the property.
                        SetEditFlag(.EditFlag)
                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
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
            Return dest
        End Function


        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With dest
                ' Domain entries keep their v3.2 Index and parse the Entry text into IsEntryInfo,
                ' so an empty Entry gives False.
                .Index = source.Index
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With
            Return dest

        End Function

        ''' <summary>
        ''' Only Registered is changed, to Appended; every other flag is left as it came.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As EEditFlag)

            Select Case enmEditFlag
                Case EEditFlag.Registered
                    'MakeDefaultが設定された場合Addedに変換する
                    enmEditFlag = EEditFlag.Appended
                Case Else
                    'なにもしない
            End Select

        End Sub

    End Class

End Namespace
