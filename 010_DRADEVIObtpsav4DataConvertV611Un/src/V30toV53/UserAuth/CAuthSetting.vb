' Converts V30 user-authentication settings into the V53 CAuthSetting. ConvertItem walks the
' source tree section by section and turns V30 text flags into Booleans through
' CCommon.ChengeBoolean. It derives the V53 "2" function-limit strings ("All", "BlackOnly", "Off")
' from the V30 Boolean flags, and the monochrome flag decides how the print, print-send and copy
' limits are derived. It uses the ConvertList overloads to copy the Active Directory domain list
' and to build the authentication server list, which it pads to twenty entries.
Imports DRADEVIO.BT.PSA.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.BT.PSA.v3.DataObjectV30.Device.UserAuth

Namespace V30toV53.UserAuth

#Region " CAuthSetting クラス "

    Public Class CAuthSetting

        ''' <summary>
        ''' Writes into dest and creates it when Nothing; because dest is ByRef, the caller's
        ''' variable also receives the new object, and the same object is returned. source and every
        ''' nested section it reads must be non-Nothing.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As v4.DataObjectV53.Device.UserAuth.CAuthSetting, _
                                           ByVal IsMonochrome As Boolean) As v4.DataObjectV53.Device.UserAuth.CAuthSetting

            If dest Is Nothing Then
                dest = New v4.DataObjectV53.Device.UserAuth.CAuthSetting
            End If

            With dest
                ' EditFlag goes through CCommon.GetEditFlag, so an unmapped V30 value arrives as
                ' the V53 enum's zero value.
                .EditFlag = v4.DataConvertV611.UnityToUnity.V30toV53.Common.CCommon.GetEditFlag(source.EditFlag)

                ' The nested With blocks write into sub-objects already held by dest; nothing here
                ' creates CommonMode, AuthMode, ServerSetting or the other sections.
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = v4.DataConvertV611.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = v4.DataConvertV611.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                With .AuthMode
                    ' Kept for the server-list decision further down, where only AuthType "Server"
                    ' produces real server records.
                    Dim strAuthType As String = source.AuthMode.AuthType

                    .AuthType = source.AuthMode.AuthType
                    ' ListOn, PublicUser and BoxAdmin arrive as V30 text; empty text becomes
                    ' False.
                    .IsListOn = v4.DataConvertV611.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = v4.DataConvertV611.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = v4.DataConvertV611.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting
                        With .FunctionLimit
                            .IsEnablePrint = v4.DataConvertV611.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = v4.DataConvertV611.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = v4.DataConvertV611.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = v4.DataConvertV611.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = v4.DataConvertV611.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = v4.DataConvertV611.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' The "2" fields come from the V30 Boolean Is* properties, not from
                            ' the text flags converted above; for server authentication the only
                            ' outcomes are "All" and "Off".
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

                        ' Server type, domain names, NDS tree and context and the password setting
                        ' are copied verbatim; only the two lists below are rebuilt.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' A new list replaces whatever dest held, and each source entry becomes a
                        ' new V53 domain entry through the two-argument ConvertList; an empty
                        ' source list leaves it empty.
                        .ActiveDirectoryDomainInfoList = New v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i), Nothing))
                        Next

                        ' intRecord is the Index of the first padding entry added below; each real
                        ' record added moves it up by one.
                        Dim intRecord As Integer = 1

                        .AuthenticationServerInfoList = New v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        ' Only AuthType "Server" with a ServerType of ActiveDirectory, Nds or Ntlm
                        ' adds real records; any other combination leaves the list to be filled
                        ' entirely with blank entries.
                        If strAuthType = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                ' The first record is built from the main server setting with
                                ' Index "1", followed by the domain-list entries, each keeping its
                                ' own source Index.
                                Case "ActiveDirectory"
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intRecord = 2
                                    For i As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' Only the first 19 domain entries are taken, so together
                                        ' with the main record at most 20 real records exist; for
                                        ' example, 25 entries add 19 and end with intRecord 21.
                                        If i < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                                            intRecord += 1
                                        End If
                                    Next
                                Case "Nds"
                                    ' DefaultServer "1" points at the single record ConvertList
                                    ' creates with Index "1".
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intRecord = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intRecord = 2
                            End Select
                        End If

                        ' Pads the list with blank records numbered from intRecord to 20, so it
                        ' always ends with 20 entries: AD with 3 domains gives 1 + 3 + 16, Nds or
                        ' Ntlm gives 1 + 19, and no server records gives 20 blanks indexed "1" to
                        ' "20".
                        If intRecord <= 20 Then
                            For i As Integer = intRecord To 20
                                Dim iserverInfo As New v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                                iserverInfo.Index = i.ToString()
                                .AuthenticationServerInfoList.Add(iserverInfo)
                            Next
                        End If
                    End With
                End With

                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                ' Public-user fields, including Password, are copied as they stand; only the
                ' function limits and the print and send flags are transformed.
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

                    With .FunctionLimit
                        .IsEnablePrint = v4.DataConvertV611.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = v4.DataConvertV611.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = v4.DataConvertV611.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = v4.DataConvertV611.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = v4.DataConvertV611.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = v4.DataConvertV611.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                        ' Fax send and scan depend on the V30 ColorSend.IsSend flag: enabled with
                        ' color send gives "All", enabled without it gives "BlackOnly", and
                        ' disabled gives "Off"; this holds for monochrome models too.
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

                        '▼▼▼ 2010.01.29 モノクロ機種対応
                        If IsMonochrome = False Then
                            ' Color model: an enabled function gives "All" when color printing is
                            ' on, otherwise "BlackOnly" when black-and-white printing is on; if
                            ' neither print flag is set, the "2" field is not assigned and keeps
                            ' dest's existing value.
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
                            ' Monochrome model: copy, print and print-send ignore the color and
                            ' black-and-white print flags and map straight to "All" or "Off".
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
                        '▲▲▲ 2010.01.29 モノクロ機種対応
                    End With

                    ' Limit values are copied unchanged; only the LimitOn, Print and Send text
                    ' flags pass through ChengeBoolean.
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = v4.DataConvertV611.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    With .BwPrint
                        .IsLimitOn = v4.DataConvertV611.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = v4.DataConvertV611.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    With .ColorPrint
                        .IsLimitOn = v4.DataConvertV611.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = v4.DataConvertV611.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    ' The V53 ColorSend.IsSend is set from the V30 Send text, while the fax and
                    ' scan limits above read the V30 IsSend Boolean; both come from source, so
                    ' this order does not affect them.
                    With .ColorSend
                        .IsSend = v4.DataConvertV611.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With

                End With

            End With
            Return dest
        End Function

        ''' <summary>
        ''' Copies Index, Entry and domain name into dest, creating it when Nothing and returning
        ''' it; ConvertItem calls it with Nothing for each entry of the V53 domain list.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            If dest Is Nothing Then
                dest = New v4.DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Builds the first server record from the main server setting: Index "1", marked as an
        ''' entry, with ServerName taken from the domain, NDS tree or NTLM domain according to
        ''' ServerType. Any other ServerType returns a record with none of these set; ConvertItem
        ''' calls this only inside its matching cases.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            Dim iAuthenticationServerInfo As New v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With iAuthenticationServerInfo
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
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
            Return iAuthenticationServerInfo
        End Function

        ''' <summary>
        ''' Turns one AD domain-list entry into a server record that keeps the source Index. As
        ''' with ChengeBoolean elsewhere, empty Entry text reads as False.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' ConvertItem calls this for up to 19 domain entries after the main record; ServerName
            ' and the AD domain both take the entry's domain name.
            Dim iAuthenticationServerInfo As New v4.DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With iAuthenticationServerInfo
                .Index = source.Index
                .IsEntryInfo = v4.DataConvertV611.UnityToUnity.V30toV53.Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With
            Return iAuthenticationServerInfo
        End Function

        Private Shared Sub SetEditFlag(ByRef enmEditFlag As v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag)
            Select Case enmEditFlag
                Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                    enmEditFlag = v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
            End Select
        End Sub
    End Class

#End Region

End Namespace
