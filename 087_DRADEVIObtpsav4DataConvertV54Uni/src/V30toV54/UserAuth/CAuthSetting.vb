' Converts the V30 user authentication settings into the V54 model. ConvertItem walks the common
' mode, authentication mode, server setting, track mode and public user parts in turn, copying
' plain values and turning V30 on/off text into Booleans through CCommon.ChengeBoolean. The V54
' model adds per-function limit strings (All, BlackOnly, Off) that are derived from the V30
' Boolean flags, and for public users also from the colour send and print flags and the monochrome
' flag. The ConvertList overloads map domain and server settings into entries of a twenty-slot
' authentication server list. SetEditFlag keeps those entries from being marked Deleted.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common

Namespace V30toV54.UserAuth
    ''' <summary>
    ''' CAuthSetting
    ''' </summary>
    Public Class CAuthSetting
        ''' <summary>
        ''' Fills dest in place and also returns it, creating it when the caller passes Nothing.
        ''' CommonMode, AuthMode with its ServerSetting, TrackMode and PublicUserSetting on the
        ''' source are all read without a null check, so they must be present. The sub-objects of
        ''' dest are written through With blocks rather than created here.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.UserAuth.CAuthSetting, _
                                                     ByRef dest As v4.DataObjectV54.Device.UserAuth.CAuthSetting, _
                                                     ByVal IsMonochrome As Boolean _
                                                     ) As v4.DataObjectV54.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0
            If dest Is Nothing Then dest = New v4.DataObjectV54.Device.UserAuth.CAuthSetting
            Dim strParam As String
            ' Holds the next 1-based slot to fill in the server list: 1 when nothing was added, 2
            ' after the primary server entry, and one more for each domain entry added after it.
            Dim lastIndex As Integer '処理済み最後のインデックス
            Dim objAuthenticationServerInfo As CAuthenticationServerInfo
            With dest
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                ' LimitAction is copied as it is, while the no-auth print and pull-scan switches
                ' go through ChengeBoolean, so empty V30 text ends as False.
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
                End With
                With .AuthMode
                    ' The auth type is kept in strParam so the Server check further down can use
                    ' it; once that check passes, strParam is overwritten with the server type.
                    strParam = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = v4.DataConvertV54.UnityToUnity.V30toV54.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = v4.DataConvertV54.UnityToUnity.V30toV54.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = v4.DataConvertV54.UnityToUnity.V30toV54.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    With .ServerSetting
                        '機能別制限
                        With .FunctionLimit
                            .IsEnablePrint = v4.DataConvertV54.UnityToUnity.V30toV54.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = v4.DataConvertV54.UnityToUnity.V30toV54.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = v4.DataConvertV54.UnityToUnity.V30toV54.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = v4.DataConvertV54.UnityToUnity.V30toV54.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = v4.DataConvertV54.UnityToUnity.V30toV54.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = v4.DataConvertV54.UnityToUnity.V30toV54.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' The V54 fields ending in 2 are strings derived from the V30 Boolean
                            ' flags, not from the text fields converted just above; for
                            ' server-side limits only All or Off is produced, never a black-only
                            ' level.
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True) Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True) Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True) Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                        End With
                        ' Server type and domain names are copied as text unchanged; the server
                        ' list below depends on ServerType being exactly ActiveDirectory, Nds or
                        ' Ntlm.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' The domain list is copied one to one with no limit on its length, unlike
                        ' the capped server list built below.
                        .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' Setting this to Nothing on each pass matters: a VB local declared
                            ' inside a loop otherwise keeps its value between iterations, so
                            ' ConvertList would refill and re-add one shared object instead of
                            ' creating a new one for each domain.
                            Dim objInfo As CActiveDirectoryDomainInfo = Nothing
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), objInfo))
                        Next
                        lastIndex = 1
                        .AuthenticationServerInfoList = New CAuthenticationServerInfoList
                        ' Server entries are built only when the auth type is Server; for any
                        ' other auth type, or for a server type other than ActiveDirectory, Nds or
                        ' Ntlm, lastIndex stays 1 and the list ends up as twenty blank slots.
                        If strParam = "Server" Then
                            strParam = source.AuthMode.ServerSetting.ServerType
                            If strParam = "ActiveDirectory" Then
                                ' For Active Directory the default server is the default domain
                                ' text, while Nds and Ntlm point it at slot 1, the single entry
                                ' built from the server setting.
                                .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                'AuthenticationServerInfoList(1)がデバイスの設定と重複するため
                                lastIndex = 2
                                For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                    ' Slot 1 holds the primary server entry, so at most 19 domains
                                    ' fit; with 25 domains the first 19 are added and lastIndex
                                    ' ends at 21, so no padding follows.
                                    If i < 19 Then '20件目からは無視
                                        .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                        lastIndex = lastIndex + 1
                                    End If
                                Next
                            ElseIf strParam = "Nds" Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                lastIndex = 2
                            ElseIf strParam = "Ntlm" Then
                                .DefaultServer = "1"
                                .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                lastIndex = 2
                            End If
                        End If
                        ' Pads the list with blank entries whose Index is their slot number, so it
                        ' ends with twenty entries. For example, with three Active Directory
                        ' domains lastIndex is 5, and slots 5 to 20 add sixteen blanks, giving 1 +
                        ' 3 + 16 = 20. The domain entries keep their V30 Index; only the padded
                        ' entries are numbered by position.
                        If lastIndex <= 20 Then
                            For i = lastIndex To 20
                                objAuthenticationServerInfo = New CAuthenticationServerInfo()
                                objAuthenticationServerInfo.Index = i.ToString
                                .AuthenticationServerInfoList.Add(objAuthenticationServerInfo)
                            Next
                        End If
                    End With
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
                    '機能別制限
                    With .FunctionLimit
                        .IsEnablePrint = v4.DataConvertV54.UnityToUnity.V30toV54.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = v4.DataConvertV54.UnityToUnity.V30toV54.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = v4.DataConvertV54.UnityToUnity.V30toV54.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = v4.DataConvertV54.UnityToUnity.V30toV54.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = v4.DataConvertV54.UnityToUnity.V30toV54.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)

                        .IsEnableBox = v4.DataConvertV54.UnityToUnity.V30toV54.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
                        ' For public users, fax and scan sending become All when the V30 function
                        ' is enabled and colour send is allowed, BlackOnly when only the function
                        ' is enabled, and Off otherwise. These checks read the V30 ColorSend flag,
                        ' not the V54 one converted further down.
                        If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True) Then
                            If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan = True) Then
                            If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' On a colour device, print, print-send and copy take their level from the
                        ' colour and black-and-white print permissions, with colour taking
                        ' precedence when both are on. If the function is enabled but neither
                        ' permission is set, the field ending in 2 keeps whatever value dest
                        ' already held.
                        If (Not IsMonochrome) Then
                            If (source.PublicUserSetting.FunctionLimit.IsEnablePrint = True) Then
                                If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                    .EnablePrint2 = "All"
                                ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                    .EnablePrint2 = "BlackOnly"
                                End If
                            Else
                                .EnablePrint2 = "Off"
                            End If
                            If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True) Then
                                If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                    .EnablePrintSend2 = "All"
                                ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                    .EnablePrintSend2 = "BlackOnly"
                                End If
                            Else
                                .EnablePrintSend2 = "Off"
                            End If
                            If (source.PublicUserSetting.FunctionLimit.IsEnableCopy = True) Then
                                If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                    .EnableCopy2 = "All"
                                ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                    .EnableCopy2 = "BlackOnly"
                                End If
                            Else
                                .EnableCopy2 = "Off"
                            End If

                        Else
                            'Monochrome'
                            If (source.PublicUserSetting.FunctionLimit.IsEnableCopy = True) Then
                                ' Without a colour level, an enabled function becomes All
                                ' regardless of the colour and black-and-white print flags.
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If
                            If (source.PublicUserSetting.FunctionLimit.IsEnablePrint = True) Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                            If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True) Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If


                        End If

                    End With
                    '累積印刷枚数制限
                    With .TotalPrint
                        ' The print count limits are copied as they are; only their on/off text is
                        ' turned into Booleans.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = v4.DataConvertV54.UnityToUnity.V30toV54.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With
                    '白黒印刷枚数制限
                    With .BwPrint
                        .IsLimitOn = v4.DataConvertV54.UnityToUnity.V30toV54.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = v4.DataConvertV54.UnityToUnity.V30toV54.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With
                    'フルカラー印刷枚数制限
                    With .ColorPrint
                        .IsLimitOn = v4.DataConvertV54.UnityToUnity.V30toV54.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = v4.DataConvertV54.UnityToUnity.V30toV54.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With
                    With .ColorSend
                        .IsSend = v4.DataConvertV54.UnityToUnity.V30toV54.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
                    End With
                End With
            End With
            Return dest
        End Function
        ''' <summary>
        ''' ActiveDirectoryDomain情報
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                                     ByRef dest As v4.DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                                     ) As v4.DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Fills dest in place, creating it when Nothing is passed so the caller's variable
            ' also receives the new object; the three fields are copied unchanged.
            If dest Is Nothing Then dest = New v4.DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain

            End With
            Return dest
        End Function

        ''' <summary>
        ''' ServerSetting情報
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CServerSetting) _
                                                     As v4.DataObjectV54.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Builds the primary server entry, which takes slot 1 and is marked as an entry; the
            ' server name comes from the domain, the NDS tree or the NTLM domain depending on the
            ' type. For any other server type the entry is returned with none of these fields set.
            Dim dest As New CAuthenticationServerInfo
            With dest
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' EditFlag is a property, so passing it ByRef makes VB copy the value in
                        ' and write the changed value back after the call.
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
        ''' <summary>
        ''' ActiveDirectoryDomainInfoList情報
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As v3.DataObjectV30.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                                     As v4.DataObjectV54.Device.UserAuth.Parameter.CAuthenticationServerInfo
            ' Turns one V30 domain entry into an Active Directory server entry that keeps its V30
            ' Index; IsEntryInfo comes from the Entry text, so an empty Entry gives False.
            Dim dest As New CAuthenticationServerInfo
            With dest
                .Index = source.Index
                .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Only Deleted is rewritten, to Registered; every other value is left as it was, so
        ''' converted server entries never arrive marked Deleted.
        ''' </summary>
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As CEnumDefine.EEditFlag)
            '全てのフラグをAdd＝Modifyと同じ扱いにして情報が全て保存されるようにする
            Select Case enmEditFlag
                Case CEnumDefine.EEditFlag.Deleted
                    enmEditFlag = CEnumDefine.EEditFlag.Registered
            End Select
        End Sub

    End Class
End Namespace
