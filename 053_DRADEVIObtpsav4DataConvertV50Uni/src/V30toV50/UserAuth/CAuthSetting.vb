' Copies a srcV30 user-authentication setting tree into the matching dstV50 tree, section by
' section. ConvertItem drives the whole conversion: it copies scalar values as they are, turns
' source flags into Booleans through CCommon.ChengeBoolean, and derives the new "2" function-limit
' strings ("All", "BlackOnly", "Off") from the source's IsEnable and print/send flags. The
' two-argument ConvertList rebuilds the Active Directory domain list. The one-argument ConvertList
' overloads turn the server setting and its domains into entries of a 20-slot authentication
' server list, and ConvertItem pads that list with placeholders. The only ordering it depends on
' is that the primary server entry is added before any domain entries, so that it takes the first
' slot.
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV50.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports srcV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.UserAuth
Imports dstV50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth


Namespace V30toV50.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' dest is ByRef. When it is Nothing, a new object is created, written back to the caller's
        ''' variable and returned. When an existing object is passed in, any field this method never
        ''' assigns keeps its old value. source and every nested section it reads must be
        ''' non-Nothing, or a NullReferenceException is thrown partway through the conversion.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As srcV30.CAuthSetting, _
                                           ByRef dest As dstV50.CAuthSetting) As dstV50.CAuthSetting
            ' One counter is shared by all three loops below, and each loop resets it in its For
            ' statement.
            Dim i As Integer = 0
            If dest Is Nothing Then
                dest = New dstV50.CAuthSetting()
            End If

            With dest
                ' The edit flag is mapped through CCommon.GetEditFlag instead of being copied,
                ' because the source and destination flags are of different forms.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                With .AuthMode
                    ' The authentication type is held in a local so the server-list branch further
                    ' down can test it after several nested With blocks.
                    Dim authType As String = source.AuthMode.AuthType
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

                            ' For the server setting, each "2" field has only two states: "All"
                            ' when the source's IsEnable flag is true, otherwise "Off".
                            ' "BlackOnly" is never produced here, unlike the public-user section.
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

                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The domain list is always replaced by a new list, so entries already in
                        ' a passed-in dest are dropped. Passing Nothing as dest makes every source
                        ' entry become a fresh object.
                        .ActiveDirectoryDomainInfoList = New dstV50.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next

                        'AuthenticationServerInfo
                        Dim cnt As Integer = 1
                        .AuthenticationServerInfoList = New dstV50.Parameter.CAuthenticationServerInfoList
                        ' Real server entries are added only when the authentication type is
                        ' "Server" and the server type is one of the three known values. In every
                        ' other case cnt stays 1, and the list becomes 20 placeholders indexed "1"
                        ' to "20".
                        If authType = "Server" Then
                            Dim serverType As String = source.AuthMode.ServerSetting.ServerType
                            If serverType = "ActiveDirectory" Then
                                ' For Active Directory, DefaultServer takes the default domain
                                ' name, while the Nds and Ntlm branches set it to the slot number
                                ' "1".
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                ' The primary entry is added first so that it sits in slot 1,
                                ' matching the Index "1" that this overload gives it.
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                cnt = 2
                                For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' Only the first 19 domains are taken, so together with the
                                    ' primary entry there are at most 20 real entries. For
                                    ' example, with 25 domains, 19 are added, cnt ends at 21, and
                                    ' no padding follows. Domain entries keep their own source
                                    ' Index rather than cnt.
                                    If i < 19 Then
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                        cnt = cnt + 1
                                    End If
                                Next
                            ElseIf serverType = "Nds" Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                cnt = 2
                            ElseIf serverType = "Ntlm" Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                cnt = 2
                            End If
                        End If

                        ' The list is padded to 20 entries. For example, Active Directory with 3
                        ' domains gives 4 real entries and cnt = 5, so placeholders with Index "5"
                        ' to "20" (16 of them) are appended, for 20 in all.
                        If cnt <= 20 Then
                            For i = cnt To 20
                                ' A placeholder sets only its Index. All its other fields keep the
                                ' defaults of a new object.
                                Dim obj As New dstV50.Parameter.CAuthenticationServerInfo
                                With obj
                                    .Index = i.ToString()
                                End With
                                .AuthenticationServerInfoList.Add(obj)
                            Next
                        End If
                    End With
                End With
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With
                With .PublicUserSetting
                    ' The public user's identity and credential fields, including Password and
                    ' OverWritePassword, are copied unchanged.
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
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)


                        ' Print level for the public user: "All" if color printing is allowed,
                        ' otherwise "BlackOnly" if black-and-white printing is allowed. If print
                        ' is enabled but neither is allowed, EnablePrint2 is not assigned and
                        ' keeps whatever dest already held. The checks read the source's IsPrint,
                        ' not the converted values set further down.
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

                        ' Print-send follows the same three-way rule as print, and likewise leaves
                        ' its field unassigned when neither color nor black-and-white printing is
                        ' allowed.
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

                        ' Scan looks only at the color-send flag. When scan is enabled but color
                        ' send is not, the result is "BlackOnly", whatever the black-and-white
                        ' print flag says.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy uses the same color-then-black-and-white test as print. If copy is
                        ' enabled and neither print flag is set, EnableCopy2 is also left
                        ' unassigned.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        ' Fax send mirrors scan: it gives "All" with color send, otherwise
                        ' "BlackOnly" when enabled, and "Off" when disabled.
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
                    With .TotalPrint
                        ' The quota sections copy their Limit values unchanged and convert only
                        ' their on/off flags through ChengeBoolean.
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
                        .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Fills dest, or a new object when dest is Nothing, and returns it. Entry is copied in its
        ''' source form here, while the one-argument overload below converts it to a Boolean for
        ''' IsEntryInfo.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As srcV30.Parameter.CActiveDirectoryDomainInfo, _
                                               ByRef dest As dstV50.Parameter.CActiveDirectoryDomainInfo) As dstV50.Parameter.CActiveDirectoryDomainInfo
            If dest Is Nothing Then
                dest = New dstV50.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Builds the primary authentication server entry, always in slot "1" and marked as
        ''' entered. ServerName comes from the field that fits the server type: the Active Directory
        ''' domain, the NDS tree, or the NTLM domain. For any other ServerType, no case matches and
        ''' a new object is returned with none of these fields set. ConvertItem calls this overload
        ''' only for the three known types.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As srcV30.Parameter.CServerSetting) As dstV50.Parameter.CAuthenticationServerInfo
            Dim obj As New dstV50.Parameter.CAuthenticationServerInfo()

            With obj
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
                        ' NDS keeps both tree and context in NdsInfo, but only the tree becomes
                        ' the displayed ServerName.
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

            Return obj
        End Function

        ''' <summary>
        ''' Turns one Active Directory domain entry into a server-list entry. Its Index comes from
        ''' the source entry, not from its position in the list. Entry goes through ChengeBoolean,
        ''' so a domain that is not entered still takes a slot but is flagged false.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As srcV30.Parameter.CActiveDirectoryDomainInfo) As dstV50.Parameter.CAuthenticationServerInfo
            Dim obj As New dstV50.Parameter.CAuthenticationServerInfo()

            With obj
                .Index = source.Index
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                SetEditFlag(.EditFlag)
            End With

            Return obj
        End Function

        Private Shared Sub SetEditFlag(ByRef enmEditFlag As CEnumDefine.EEditFlag)

            Select Case enmEditFlag
                Case CEnumDefine.EEditFlag.Registered
                    enmEditFlag = CEnumDefine.EEditFlag.Registered

            End Select

        End Sub

    End Class
End Namespace
