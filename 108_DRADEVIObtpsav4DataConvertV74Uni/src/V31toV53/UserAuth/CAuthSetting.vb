' Converts a v3 user authentication setting into the v4 data objects. ConvertItem walks the source
' tree field by field. Text flags become Booleans through ChengeBoolean, and the new per-function
' levels ("All", "BlackOnly", "Off") are derived from source flags. The authentication server list
' is rebuilt to a fixed count of 20 slots. The ConvertList overloads build the list items: one
' copies an Active Directory domain entry, one turns the server setting itself into slot 1, and
' one turns a domain entry into a further server slot.
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V31toV53
Imports weltarel3 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports weltarel4 = DRADEVIO.bt.psa.v4.DataObjectV53


Namespace V31toV53.UserAuth

    ''' <summary>
    ''' ユーザー認証
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' 変換処理
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>変換先</returns>
        Public Shared Function ConvertItem(ByVal source As weltarel3.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As weltarel4.Device.UserAuth.CAuthSetting) As weltarel4.Device.UserAuth.CAuthSetting

            ' i is reused by the domain copy loop, the domain slot loop and the padding loop; each
            ' For resets it before use.
            Dim i As Integer
            ' Captured from source.AuthMode while inside its With block, so the server slot step
            ' further down can compare it against "Server".
            Dim strAuthType As String

            ' Callers may pass Nothing; a new v4 object is then created and, because dest is
            ' ByRef, handed back both through the parameter and the return value.
            If dest Is Nothing Then
                dest = New weltarel4.Device.UserAuth.CAuthSetting()
            End If

            With dest

                'ユーザー認証
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    ' ChengeBoolean turns the v3 text-valued flags into the Boolean Is* properties
                    ' of v4; the same pattern repeats for every On/Enable flag below.
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With

                With .AuthMode
                    strAuthType = source.AuthMode.AuthType

                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

                    With .ServerSetting
                        With .FunctionLimit
                            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

                            ' The v4 *2 level fields are set from the source's Boolean IsEnable*
                            ' properties, not from the text flags converted just above; on the
                            ' server side only "All" or "Off" is produced, never "BlackOnly".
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
                                'IsEnablePrintをIsPrintSendに置き換える
                                .EnablePrintSend2 = "All"
                            Else
                                'IsEnablePrintをIsPrintSendに置き換える
                                .EnablePrintSend2 = "Off"
                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If

                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint Then
                                'IsEnablePrintSendをIsPrintに置き換える
                                .EnablePrint2 = "All"
                            Else
                                'IsEnablePrintSendをIsPrintに置き換える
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

                        'AD
                        .ActiveDirectoryDomainInfoList = New weltarel4.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()

                        ' Copies every v3 domain entry into the new list; with an empty source
                        ' list the loop runs from 0 to -1 and does nothing. Passing Nothing as
                        ' dest makes ConvertList allocate each item.
                        For i = 0 To CInt(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1) Step 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next


                        ' intCount is the next slot number the padding step starts from; it stays
                        ' 1 when no slot is built from source data, so padding then fills slots 1
                        ' through 20.
                        Dim intCount As Integer
                        intCount = 1

                        .AuthenticationServerInfoList = New weltarel4.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                        ' Slots come from the source only when the authentication type is
                        ' "Server"; any other type, or a server type outside the three cases
                        ' below, leaves the list empty for the padding step.
                        If strAuthType = "Server" Then

                            Select Case source.AuthMode.ServerSetting.ServerType

                                Case "ActiveDirectory"
                                    ' For Active Directory the default server is the source's
                                    ' default domain, slot 1 is built from the main domain, and
                                    ' the domain entries follow it.
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intCount = 2
                                    For i = 0 To CInt(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1) Step 1

                                        ' At most 19 domain entries are taken, so together with
                                        ' slot 1 the list reaches at most 20; 25 domains give 1 +
                                        ' 19 = 20 slots and intCount ends at 21. Domain slots keep
                                        ' the Index of their source entry; intCount only counts
                                        ' them.
                                        If i < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                            intCount += 1
                                        End If
                                    Next

                                Case "Nds"
                                    ' NDS and NTLM produce a single slot, so the default server
                                    ' points at slot "1" and intCount moves to 2.
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intCount = 2
                                Case "Ntlm"
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intCount = 2
                            End Select
                        End If

                        ' Pads the list with empty slots numbered intCount through 20. Example:
                        ' Active Directory with 3 domains leaves intCount at 5, adding 16 blank
                        ' slots for 20 in total; NDS adds slots 2 to 20; a non-server type adds 1
                        ' to 20.
                        If intCount <= 20 Then

                            For i = intCount To 20 Step 1
                                ' A new object per iteration, so each padded slot is a distinct
                                ' item carrying only its Index.
                                Dim stcAuthenticationServerInfo As New weltarel4.Device.UserAuth.Parameter.CAuthenticationServerInfo()
                                stcAuthenticationServerInfo.Index = i.ToString()
                                .AuthenticationServerInfoList.Add(stcAuthenticationServerInfo)
                            Next
                        End If
                    End With

                End With

                ' 追加 Ver.50
                .TrackMode.TrackType = source.TrackMode.TrackType

                '公用ユーザー設定を変換する。
                With .PublicUserSetting



                    ' These public user fields are copied straight across with no conversion.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password


                    '共通 Ver.50
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    '機能制限
                    With .FunctionLimit
                        .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        ' 追加 Ver50
                        .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                        'Print
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            'フルカラー
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                ' For print, colour wins: ColorPrint.IsPrint gives "All",
                                ' otherwise BwPrint.IsPrint gives "BlackOnly"; if neither is set,
                                ' EnablePrint2 keeps whatever value dest already held. These tests
                                ' read the source's Boolean properties, not the values converted
                                ' further down.
                                .EnablePrint2 = "All"
                                'モノクロ
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If


                        'PrintSend
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            'フルカラー
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                ' PrintSend follows the same colour rules as Print, so it too can
                                ' stay unchanged when neither colour nor black-and-white printing
                                ' is on.
                                .EnablePrintSend2 = "All"
                                'モノクロ
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        'Scan
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            'フルカラー
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                ' Scan depends only on ColorSend.IsSend: without colour sending it
                                ' still becomes "BlackOnly", so this branch always sets a value.
                                .EnableScan2 = "All"
                                'モノクロ
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        'Copy
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            'フルカラー
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                ' Copy also follows the print colour flags rather than the send
                                ' flag.
                                .EnableCopy2 = "All"
                                'モノクロ
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        'Fax
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                            'フルカラー
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                ' Fax mirrors Scan, choosing between "All" and "BlackOnly" from
                                ' colour sending alone.
                                .EnableFaxSend2 = "All"
                                'モノクロ
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                    End With


                    'TotalPrint
                    With .TotalPrint
                        ' Limit values are copied as they are; only the On and Print flags pass
                        ' through ChengeBoolean.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    'BWPrint
                    With .BwPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    'ColorPrint
                    With .ColorPrint
                        .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    'ColorSend
                    .ColorSend.IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)

                End With

            End With

            ' Returns the same object that dest now refers to.
            Return dest

        End Function

        ''' <summary>
        ''' Copies one Active Directory domain entry field for field into a v4 domain entry,
        ''' creating it when dest is Nothing. Entry is assigned directly here, whereas the
        ''' server-slot overload passes it through ChengeBoolean.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As weltarel3.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                           ByRef dest As weltarel4.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As weltarel4.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            If dest Is Nothing Then
                dest = New weltarel4.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            End If

            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest

        End Function


        ''' <summary>
        ''' Builds slot 1 from the server setting itself: Index "1", marked as an entry, with
        ''' ServerName taken from the field that identifies the server for that type. A server type
        ''' outside the three cases returns an object holding only its constructor defaults.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As weltarel3.Device.UserAuth.Parameter.CServerSetting) As weltarel4.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim dest As New weltarel4.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest

                Select Case source.ServerType

                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' The new slot's edit flag is passed by reference to SetEditFlag, as in
                        ' the other two cases.
                        SetEditFlag(.EditFlag)

                    Case "Nds"

                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        ' For NDS the tree name doubles as the server name; the context is stored
                        ' only in NdsInfo.
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext

                        SetEditFlag(.EditFlag)

                    Case "Ntlm"

                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        ' For NTLM the domain name serves both as the server name and as
                        ' NtlmInfo's domain.
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain

                        SetEditFlag(.EditFlag)

                End Select
            End With
            Return dest

        End Function

        Public Shared Function ConvertList(ByVal source As weltarel3.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As weltarel4.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Entry goes through ChengeBoolean, like the other text flags, so empty text reads as
            ' False.
            Dim dest As New weltarel4.Device.UserAuth.Parameter.CAuthenticationServerInfo() With {.Index = source.Index, .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry), .ServerType = "ActiveDirectory", .ServerName = source.ActiveDirectoryDomain}
            ' Turns one domain entry into an Active Directory server slot that keeps the entry's
            ' own Index; ConvertItem adds these after slot 1.
            dest.ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            SetEditFlag(dest.EditFlag)
            Return dest
        End Function
        ''' <summary>
        ''' Receives the flag by reference; when it already holds Appended it is assigned Appended
        ''' again, and any other value is left as it is.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As weltarel4.Device.Common.CEnumDefine.EEditFlag)

            Select Case enmEditFlag

                Case weltarel4.Device.Common.CEnumDefine.EEditFlag.Appended
                    enmEditFlag = weltarel4.Device.Common.CEnumDefine.EEditFlag.Appended

            End Select

        End Sub

    End Class

End Namespace
