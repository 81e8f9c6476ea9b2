' Converts a V34 user authentication setting into the V53 layout. ConvertItem walks the source
' section by section: it copies plain values, turns V34 string flags into Booleans through
' CCommon.ChengeBoolean, and derives the V53 All/BlackOnly/Off function limits from the source's
' Boolean flags. For server authentication it fills the V53 authentication server list with one
' entry from the server setting, then up to 19 Active Directory domain entries, then empty slots
' so the indices run to 20. The ConvertList overloads build the single entries, and each server
' entry they create passes through SetEditFlag, which turns Appended into Modified.
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V34toV53.Common

Namespace V34toV53.UserAuth
    ''' <summary>
    ''' Holds only shared methods and no state, so calls need no instance and do not affect each
    ''' other.
    ''' </summary>
    Public Class CAuthSetting

#Region "Methods"

        ''' <summary>
        ''' Fills dest, creating it when the caller passes Nothing, and returns the same object.
        ''' Every nested source object read below must be non-Nothing. The nested objects of dest
        ''' (CommonMode, AuthMode, ServerSetting, FunctionLimit, PublicUserSetting and the rest)
        ''' must already exist, because the With blocks only assign into them.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting

            ' Shared by the three loops below; each For resets it, so its reuse carries no value
            ' between them.
            Dim intLoop As Integer = 0
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CAuthSetting
            End If

            With dest
                ' Mapped by member name; see CCommon.GetEditFlag for a value that matches no case.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' V34 keeps these flags as strings: an empty string becomes False, and "True"
                    ' or "False" convert directly.
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                Dim strAuthType As String

                With .AuthMode
                    ' Kept in a local so that the Server check further down, made inside the
                    ' nested ServerSetting block, reads the source auth type.
                    strAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    With .ServerSetting

                        Dim intServerCount As Integer

                        With .FunctionLimit
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' These two are already Boolean in V34 and are copied without
                            ' conversion.
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                            ' The V53 three-level limits are derived from the V34 Boolean flags;
                            ' no colour setting is consulted here, so each one ends as All or Off,
                            ' never BlackOnly.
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

                        ' The Select below reads the source server type, not this copy.
                        .ServerType = source.AuthMode.ServerSetting.ServerType

                        ' Domain and directory fields are copied as they are; the Active Directory
                        ' domain also serves as DefaultServer and as the name of entry 1 below.
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A fresh list replaces whatever dest held, so converting into the same
                        ' dest again does not pile up entries; every source domain is copied, with
                        ' no limit of 20 here, into new objects because Nothing is passed as dest.
                        .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For intLoop = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intLoop), Nothing))
                        Next
                        ' intServerCount is the first index still free for padding; it stays 1
                        ' when no server entry is built, so the padding then fills indices 1 to
                        ' 20.
                        intServerCount = 1
                        .AuthenticationServerInfoList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' Only the Server auth type builds real entries; any other auth type, or a
                        ' Server setting whose type matches none of the cases, leaves the list to
                        ' the padding alone and DefaultServer untouched.
                        If strAuthType = "Server" Then

                            Select Case source.AuthMode.ServerSetting.ServerType

                                Case "ActiveDirectory"
                                    ' Active Directory names the default server by its domain,
                                    ' while Nds and Ntlm below point at index "1", the entry built
                                    ' from the server setting.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    ' The server setting itself becomes the entry with index "1".
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intServerCount = 2

                                    ' With 25 domains only the first 19 are added, the count ends
                                    ' at 21 and the padding below is skipped, leaving exactly 20
                                    ' entries; domain entries keep the Index stored in the source.
                                    For intLoop = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        If intLoop < 19 Then
                                            '2.35はActiveDirectoryDomainInfoListが20個までのためこの処理必要
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intLoop)))
                                            intServerCount = intServerCount + 1
                                        End If
                                    Next
                                ' Nds and Ntlm add just the one entry from the server setting, so
                                ' the padding starts at index 2.
                                Case "Nds"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intServerCount = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intServerCount = 2
                            End Select
                        End If
                        ' Pads with empty entries numbered from intServerCount to 20 inclusive.
                        ' Example: ActiveDirectory with 3 domains leaves the count at 5, adding
                        ' slots 5 to 20 (16 entries, 20 in all). Nds adds 2 to 20. Padding runs
                        ' only while the count is at most 20, so with 18 domains (count 20) only slot 20
                        ' is added.
                        If intServerCount <= 20 Then
                            For intLoop = intServerCount To 20
                                ' Each padding entry is a new object with only Index set, as text;
                                ' its other members keep their constructor values.
                                Dim objAuthenticationServer As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                objAuthenticationServer.Index = intLoop.ToString()
                                .AuthenticationServerInfoList.Add(objAuthenticationServer)

                            Next
                        End If
                    End With
                End With
                .TrackMode.TrackType = source.TrackMode.TrackType

                ' Public user fields, including the password and the overwrite choice, are copied
                ' unchanged, without conversion.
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
                    With .FunctionLimit
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb


                        ' Print, print-send and copy read the source's colour and black-and-white
                        ' print flags. Enabled with colour print gives All, enabled with only
                        ' black-and-white print gives BlackOnly, enabled with neither leaves the
                        ' dest value as it was, and disabled gives Off. These checks read source
                        ' values, not the dest values set further down, so the order of the blocks
                        ' does not matter.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        ' Scan and fax send depend only on the source's colour send flag, so when
                        ' enabled they are All or BlackOnly and are always assigned.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If

                    End With
                    ' Limits are copied as they are; only the on/off and print flags go through
                    ' string-to-Boolean conversion.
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

                    ' Only the send flag of ColorSend is carried over.
                    .ColorSend.IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                End With
            End With

            ' This is the same object as the caller's dest after the call.
            Return dest
        End Function

        '----------------------------------------------------------------------------------------------------------------------
        '説明 : 認証サーバー設定をコピーします。
        '引数   :source : コピー元となる認証サーバー設定
        '----------------------------------------------------------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Copies one V34 domain record into a V53 domain record, creating dest when it is
            ' Nothing and returning it; Index, Entry and the domain name are assigned without
            ' conversion.
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

        '----------------------------------------------------------------------------------------------------------------------
        '説明 : 認証サーバー設定をコピーします。
        '引数   :source : コピー元となる認証サーバー設定
        '----------------------------------------------------------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CServerSetting) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Builds the index "1" authentication server entry from the V34 server setting; the
            ' server name is the domain, the NDS tree or the NTLM domain, according to the type.
            Dim objDestination As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo()
            With objDestination
                ' A server type matching none of the cases returns the new object with only its
                ' constructor values, and SetEditFlag is not applied to it.
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' The new entry's edit flag is whatever the constructor gave it;
                        ' SetEditFlag changes it only if that value is Appended.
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

            Return objDestination

        End Function

        '----------------------------------------------------------------------------------------------------------------------
        '説明 : 認証サーバー設定をコピーします。
        '引数   :source : コピー元となる認証サーバー設定
        '----------------------------------------------------------------------------------------------------------------------
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Turns one V34 domain record into an Active Directory authentication server entry,
            ' keeping the source Index and converting the string Entry flag to IsEntryInfo; an
            ' empty Entry gives False.
            Dim objDestination As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo() With {
                .Index = source.Index,
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry),
                .ServerType = "ActiveDirectory",
                .ServerName = source.ActiveDirectoryDomain
            }

            ' Set after the initializer because it belongs to the nested ActiveDirectoryInfo
            ' object, which must already exist on the new entry.
            objDestination.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(objDestination.EditFlag)
            Return objDestination

        End Function

        '----------------------------------------------------------------------------------------------------------------------
        '説明 : 編集フラグのコピーを行います。
        '      : ３．５．３は新規パスワード未対応
        '引数   :enmEditFlag : 編集フラグ
        '戻り値 : なし
        '----------------------------------------------------------------------------------------------------------------------
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag)

            ' Only Appended is changed, to Modified; every other value stays. Because the argument
            ' is ByRef, a property passed in, such as .EditFlag, is written back by VB after the
            ' call.
            Select Case enmEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                    enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select

        End Sub

#End Region

    End Class
End Namespace
