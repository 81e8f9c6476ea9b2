' Converts a V30 user-authentication setting into the V53 shape field by field. The V30 text
' switches become Booleans through CCommon.ChengeBoolean, and the V53 "All", "BlackOnly" and "Off"
' permission strings are derived from the V30 Boolean flags. ConvertItem drives the work. It calls
' the ConvertList overloads to build the Active Directory domain list and an authentication server
' list, which is padded with blank numbered entries up to index 20. Server entries built from
' source data pass their edit flag through SetEditFlag, and IsMonochrome only affects how the
' public user's print, print-send and copy permissions are derived.
Imports Source = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports Dest = DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V30toV53.UserAuth
    ''' <summary>
    ''' Device情報をV53に変換するクラス
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' Fills dest, creating it when it is Nothing, and returns that same object; because dest
        ''' is ByRef, a caller passing Nothing also gets the new object in its variable. source, its
        ''' nested setting objects and its domain list are read without Nothing checks, so they must
        ''' be present.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As v4.DataObjectV53.Device.UserAuth.CAuthSetting, ByVal IsMonochrome As Boolean) As v4.DataObjectV53.Device.UserAuth.CAuthSetting
            ' One loop counter is shared by the domain-list copy, the Active Directory server loop
            ' and the padding loop; each For sets its own starting value.
            Dim singleInfoCount As Integer = 0
            ' Holds the lowest index of the authentication server list that still has no entry;
            ' the padding loop starts from it.
            Dim ServerCount As Integer

            If (dest Is Nothing) Then
                dest = New v4.DataObjectV53.Device.UserAuth.CAuthSetting()
            End If

            With dest
                ' EditFlag goes through CCommon.GetEditFlag, so a V30 value outside its seven
                ' cases comes out as the V53 enum default.
                .EditFlag = v4.DataConvertV67.UnityToUnity.V30toV53.Common.CCommon.GetEditFlag(source.EditFlag)
                'CommonMode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction

                    ' V30 stores these switches as text; ChengeBoolean turns empty text or Nothing
                    ' into False and lets CBool parse the rest, which throws on text it cannot
                    ' read.
                    .IsNoAuthPrintOn = DataConvertV67.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = DataConvertV67.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                'AuthMode
                Dim strType As String
                With .AuthMode
                    ' The raw AuthType is kept in strType because the server list below gets real
                    ' entries only when it equals "Server".
                    strType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = DataConvertV67.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = DataConvertV67.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = DataConvertV67.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting
                        With .FunctionLimit
                            ' The Is* Booleans come from the V30 text fields, while the *2 strings
                            ' below come from the V30 Is* Boolean properties, so the two are
                            ' computed from different source members.
                            .IsEnablePrint = DataConvertV67.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = DataConvertV67.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = DataConvertV67.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = DataConvertV67.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = DataConvertV67.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = DataConvertV67.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' Server-side limits make no colour distinction: each *2 value is only
                            ' "All" or "Off", never "BlackOnly".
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
                        ' The server type, domains, NDS tree and context, and the password option
                        ' are copied as they are.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A new list replaces whatever dest held, with one entry per V30 domain
                        ' entry in the same order; unlike the server list, no cap applies here.
                        .ActiveDirectoryDomainInfoList = New Dest.Parameter.CActiveDirectoryDomainInfoList
                        For singleInfoCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' Passing Nothing as dest makes ConvertList create a fresh object for
                            ' every element.
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(singleInfoCount), Nothing))
                        Next

                        ' Starts at 1 so that, when no real server entry is added, the padding
                        ' fills every index from 1 to 20.
                        ServerCount = 1 'データの追加数をカウント。
                        .AuthenticationServerInfoList = New Dest.Parameter.CAuthenticationServerInfoList
                        ' Real entries are added only when AuthType is exactly "Server" and
                        ' ServerType is ActiveDirectory, Nds or Ntlm; any other combination leaves
                        ' the list to the padding loop alone.
                        If strType = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' For Active Directory the default server is the default
                                    ' domain name, whereas Nds and Ntlm point at "1", the index
                                    ' ConvertList gives the primary entry.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    '基本配列にデータを設定
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    ' Index 1 now holds the primary entry built from the server
                                    ' setting itself.
                                    ServerCount = 2
                                    '複合機側設定のカバー
                                    For singleInfoCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' Counter values 0 to 18 pass, so at most 19 domain
                                        ' entries follow the primary one, and each entry added
                                        ' moves ServerCount on by one; for example, 3 domains
                                        ' leave ServerCount at 5.
                                        If singleInfoCount < 19 Then
                                            ' These entries keep the Index of their V30 domain
                                            ' entry; they are not renumbered from ServerCount.
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(singleInfoCount)))
                                            ServerCount = ServerCount + 1
                                        End If
                                    Next
                                Case "Nds"
                                    ' Nds and Ntlm add only the primary entry, so padding begins
                                    ' at index 2.
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    ServerCount = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    ServerCount = 2
                            End Select
                        End If

                        ' Pads the list to 20 entries. Nds leaves ServerCount at 2, so indexes 2
                        ' to 20 add 19 blanks. Active Directory with 3 domains leaves 5, adding 16
                        ' blanks for 1+3+16 = 20. With 19 or more domains ServerCount reaches 21
                        ' and nothing is padded.
                        If ServerCount <= 20 Then
                            '残りをBlankで埋める
                            Dim oServer As Dest.Parameter.CAuthenticationServerInfo
                            For singleInfoCount = ServerCount To 20
                                oServer = New Dest.Parameter.CAuthenticationServerInfo
                                ' Blank entries only get an Index, counted on from ServerCount;
                                ' their other members keep the new object's defaults, and
                                ' SetEditFlag is not applied to them.
                                oServer.Index = singleInfoCount.ToString
                                .AuthenticationServerInfoList.Add(oServer)
                            Next
                        End If
                    End With
                End With

                'TrackMode
                With .TrackMode
                    ' Only the track type is carried over from the V30 track mode.
                    .TrackType = source.TrackMode.TrackType
                End With

                With .PublicUserSetting
                    ' The public user's identity, password and track fields are copied as they
                    ' are, without conversion.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    With .FunctionLimit
                        .IsEnablePrint = DataConvertV67.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = DataConvertV67.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = DataConvertV67.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)

                        .IsEnableCopy = DataConvertV67.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = DataConvertV67.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = DataConvertV67.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        ' Fax send and scan each become "Off" when disabled; otherwise they become
                        ' "All" if colour sending is allowed and "BlackOnly" if not, whatever
                        ' IsMonochrome is. These read the V30 ColorSend.IsSend property, not the
                        ' ColorSend converted further down.
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        ' On a colour device, print, print-send and copy become "Off" when
                        ' disabled, "All" when colour printing is allowed and "BlackOnly" when
                        ' only black printing is; for example, print enabled with
                        ' ColorPrint.IsPrint False and BwPrint.IsPrint True gives "BlackOnly".
                        If IsMonochrome = False Then
                            If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                                ' If the function is enabled but neither ColorPrint.IsPrint nor
                                ' BwPrint.IsPrint is True, no branch assigns the field and it
                                ' keeps the value dest already had.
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
                            If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                                If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                    .EnableCopy2 = "All"
                                ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnableCopy2 = "BlackOnly"
                                End If
                            Else
                                .EnableCopy2 = "Off"
                            End If
                        Else
                            ' On a monochrome device the colour and black flags are ignored, and
                            ' each of the three becomes just "All" or "Off".
                            If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                            If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                        End If
                    End With
                    ' Limit values are copied as they are; only the LimitOn, Print and Send text
                    ' switches go through ChengeBoolean.
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = DataConvertV67.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    With .BwPrint
                        .IsLimitOn = DataConvertV67.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = DataConvertV67.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit

                    End With
                    With .ColorPrint
                        .IsLimitOn = DataConvertV67.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = DataConvertV67.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    With .ColorSend
                        .IsSend = DataConvertV67.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the three members of one V30 domain entry into dest, creating dest when it is
        ''' Nothing, and returns it; Entry is copied without Boolean conversion.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            If (dest Is Nothing) Then
                dest = New v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds the primary server entry from the top-level server setting. The entry always
        ''' takes Index "1" and is marked as an entry, and its ServerName comes from the field that
        ''' fits the type: domain, NDS tree or NTLM domain.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim oAdInfo As New v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With oAdInfo
                ' A ServerType other than these three matches no Case, and the entry is returned
                ' with the new object's default values.
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' Passing the EditFlag member ByRef lets SetEditFlag write its result back
                        ' into this entry; Visual Basic copies a ByRef property argument back
                        ' after the call.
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

            Return oAdInfo
        End Function

        ''' <summary>
        ''' Entry goes through ChengeBoolean, so an empty Entry reads as False.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim oAdInfo As New v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With oAdInfo
                ' Index is taken from the V30 entry, and ServerName and the Active Directory
                ' domain both receive the same domain name.
                .Index = source.Index
                .IsEntryInfo = DataConvertV67.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return oAdInfo
        End Function
        '共通仕樣(3.於 10.2.2)にて、「View」から「New」表示へは変更しない。
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
            ' Only Appended is changed, to Registered; every other flag is left as passed in.
            Select Case enmEditFlag
                Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended
                    enmEditFlag = v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
            End Select
        End Sub
    End Class
End Namespace
