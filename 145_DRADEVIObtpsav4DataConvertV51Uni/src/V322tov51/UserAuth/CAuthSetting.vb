' Converts V322 user authentication settings into V51. ConvertItem walks the source section by
' section: common mode, auth mode with its server setting, track mode and the public user. It
' turns string flags into Booleans with CCommon.ChengeBoolean and derives the new "2" permission
' strings ("All", "BlackOnly", "Off") from Boolean source flags. For server authentication it
' builds a 20-slot authentication server list: a master entry from the server setting via the
' ConvertList overloads, then index-only placeholders. Every server entry built from source data
' passes through SetEditFlag, which turns Registered into Appended.
Imports DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V322tov51
Imports DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V322tov51.Common

Namespace V322tov51.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' Fills dest, allocating it when Nothing so the caller sees it through ByRef, and returns
        ''' it. The source and all its nested objects are read without checks, so they must be set.
        ''' The nested With blocks write into dest's existing sub-objects (CommonMode, AuthMode,
        ''' ServerSetting and so on), so a V51 setting must already hold them.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CAuthSetting

            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CAuthSetting
            End If
            With dest

                '-------------------------'
                'AuthSetting
                '-------------------------'
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                '-------------------------'
                'CommonMode
                '-------------------------'

                With .CommonMode

                    ' LimitAction is copied as is, while the two NoAuth flags go through
                    ' ChengeBoolean, so empty source strings become False.
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)

                End With



                '-------------------------'
                'AuthMode
                '-------------------------'
                With .AuthMode

                    Dim AuthModeType As String
                    ' AuthModeType is kept so the server list can be filled later. Only the text
                    ' "Server" leads to a master entry.
                    AuthModeType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)
                    'ServerSetting
                    With .ServerSetting
                        'FunctionLimit
                        With .FunctionLimit

                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
                            ' These two are already Booleans in the source and are copied
                            ' directly, unlike the string flags above.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            ' The "2" values read the source's Boolean Is* properties, not the
                            ' string flags converted above. For server limits each value is only
                            ' "All" or "Off", never "BlackOnly"; for example, IsEnableCopy False
                            ' gives EnableCopy2 "Off".
                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy) Then
                                .EnableCopy2 = "All"
                            Else
                                .EnableCopy2 = "Off"
                            End If

                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "Off"
                            End If

                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend) Then
                                .EnablePrintSend2 = "All"
                            Else
                                .EnablePrintSend2 = "Off"
                            End If

                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "Off"
                            End If

                            If (source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint) Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If

                        End With

                        ' These server fields are copied as raw strings. ServerType also selects
                        ' the branch that builds the server list below.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        'ActiveDirectoryDomainInfoList
                        '------------------------------------------'
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        ' A new list replaces whatever dest held. Each source domain entry is
                        ' converted with its own Index and Entry, and an empty source list leaves
                        ' an empty list.
                        .ActiveDirectoryDomainInfoList = New DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1

                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i), Nothing))
                        Next

                        'AuthenticationServerInfoList
                        '------------------------------------------'
                        Dim svrInfo As DataObjectV51.Device.UserAuth.Parameter.CAuthenticationServerInfo
                        ' nCount is the first Index used for padding placeholders. It stays 1 when
                        ' no master entry is added.
                        Dim nCount As Integer = 1

                        .AuthenticationServerInfoList = New DataObjectV51.Device.UserAuth.Parameter.CAuthenticationServerInfoList

                        '画面上のサーバタイプがサーバの場合
                        If (AuthModeType = "Server") Then

                            ' Only these three server types add a master entry. Any other
                            ' ServerType, or an AuthModeType other than "Server", leaves the list
                            ' to placeholders 1 to 20.
                            Select Case source.AuthMode.ServerSetting.ServerType

                                Case "ActiveDirectory"

                                    'まずはマスタのActiveDirectory。
                                    'ただし、デフォルトサーバの判定が必要：マスタのデフォルトがAD系の場合はデフォルトにActiveDirectory
                                    'すべてEntry=Trueとして登録
                                    '------------------------------------------'
                                    '1件目のマスタ情報
                                    .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                                    ' The master entry gets Index "1" and IsEntryInfo True. Here
                                    ' DefaultServer is the default domain text, not the "1" that
                                    ' the Nds and Ntlm branches use.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    nCount = 2

                                    For i As Integer = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' With i running from 0, at most 19 domain entries follow
                                        ' the master, keeping the list at 20 servers. nCount rises
                                        ' once per added entry: with 3 domains it goes from 2 to 5
                                        ' and padding adds Index 5 to 20. With 19 or more domains
                                        ' it reaches 21 and no padding is added. Domain entries
                                        ' keep their source Index rather than a position-based
                                        ' one.
                                        If i < 19 Then
                                            'AuthenticationServerInfoListに登録
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                                            nCount += 1
                                        End If
                                    Next

                                ' DefaultServer "1" points at the master entry's Index "1". Only
                                ' the master is added, so padding creates Index 2 to 20.
                                Case "Nds"

                                    'Ndsを1件目以外エントリされていない状態のDeviceAuthに登録
                                    '------------------------------------------'
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    nCount = 2

                                Case "Ntlm"

                                    'NTLM 同上
                                    '------------------------------------------'
                                    .DefaultServer = "1"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    nCount = 2

                            End Select
                        End If

                        'Indexが1～20で、1件目のマスタ情報 or nCのActiveDirectoryDomainInfo を参考に設定する 
                        If nCount <= 20 Then
                            ' Adds empty entries with only Index set, numbered from nCount through
                            ' 20. Example: Nds gives placeholders 2 to 20, 20 entries in all. With
                            ' no master, the placeholders run from 1 to 20. Nothing is added once
                            ' nCount is over 20.
                            For i As Integer = nCount To 20

                                ' Placeholders carry only Index as a string. Every other field
                                ' keeps the value a new CAuthenticationServerInfo starts with.
                                svrInfo = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CAuthenticationServerInfo

                                svrInfo.Index = i.ToString()
                                .AuthenticationServerInfoList.Add(svrInfo)

                            Next
                        End If

                    End With


                End With

                '-------------------------'
                'TrackMode
                '-------------------------'
                With .TrackMode
                    ' Of the track mode, only TrackType is carried over.
                    .TrackType = source.TrackMode.TrackType

                End With

                '-------------------------'
                'PublicUserSetting
                '-------------------------'
                With .PublicUserSetting
                    ' Public user fields, Password included, are copied unchanged. Below, the
                    ' Limit values stay raw while the LimitOn, Print and Send strings become
                    ' Booleans.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    'TotalPrint
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
                    End With

                    'BwPrint
                    With .BwPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
                        .Limit = source.PublicUserSetting.BwPrint.Limit

                    End With

                    'ColorPrint
                    With .ColorPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
                        .Limit = source.PublicUserSetting.ColorPrint.Limit

                    End With

                    'ColorSend
                    With .ColorSend
                        .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)


                    End With

                    'FunctionLimit
                    With .FunctionLimit
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

                        ' Like the server limits, these two are copied as Booleans directly.
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        ' The public user's "2" values take colour into account. Print, PrintSend
                        ' and Copy check ColorPrint.IsPrint, then BwPrint.IsPrint. For example, an
                        ' enabled print with colour off and black-and-white on gives "BlackOnly".
                        ' If the feature is enabled but both print flags are False, the value is
                        ' not assigned and keeps what dest held.
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrint) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                .EnablePrint2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                .EnablePrintSend2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan and FaxSend look only at ColorSend.IsSend. Once enabled they are
                        ' "All" or otherwise always "BlackOnly", so every case assigns a value.
                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan) Then
                            If (source.PublicUserSetting.ColorSend.IsSend) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        If (source.PublicUserSetting.FunctionLimit.IsEnableCopy) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint) Then
                                .EnableCopy2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint) Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend) Then
                            If (source.PublicUserSetting.ColorSend.IsSend) Then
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

            ' The same object that dest now refers to is returned.
            Return dest

        End Function

        ''' <summary>
        ''' ActiveDirectoryDomainInfo
        ''' </summary>
        Public Shared Function ConvertList( _
            ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
            ) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Allocates dest when Nothing, then copies Index, Entry and domain unchanged. Unlike
            ' the two server-info overloads, this one does not call SetEditFlag.
            If (dest Is Nothing) Then
                dest = New DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest

                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds the master server entry with Index "1" and IsEntryInfo True. The name comes from
        ''' the field that matches ServerType: AD domain, NDS tree or NTLM domain. Only that type's
        ''' info sub-object is filled. Any other ServerType returns an entry with only the values a
        ''' new object starts with.
        ''' </summary>
        Public Shared Function ConvertList( _
                    ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CServerSetting _
                    ) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest

                Select Case source.ServerType

                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain

                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                        ' The EditFlag adjusted here is the value a new entry starts with, since
                        ' nothing above sets it.
                        Call SetEditFlag(.EditFlag)

                    Case "Nds"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Nds"
                        .ServerName = source.NdsTree
                        .NdsInfo.NdsTree = source.NdsTree
                        .NdsInfo.NdsContext = source.NdsContext

                        Call SetEditFlag(.EditFlag)

                    Case "Ntlm"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerType = "Ntlm"
                        .ServerName = source.NtlmDomain
                        .NtlmInfo.NtlmDomain = source.NtlmDomain

                        Call SetEditFlag(.EditFlag)

                End Select
            End With


            Return dest

        End Function

        ''' <summary>
        ''' Turns one AD domain entry into a server list entry. It keeps the source Index and is
        ''' always typed "ActiveDirectory". IsEntryInfo comes from the Entry string via
        ''' ChengeBoolean, so an empty Entry gives False.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CAuthenticationServerInfo

            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With dest

                .Index = source.Index
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain

                Call SetEditFlag(.EditFlag)


            End With

            Return dest

        End Function


        ''' <summary>
        ''' Because the argument is ByRef, passing a property such as .EditFlag makes VB write the
        ''' changed value back to that property on return. Only Registered becomes Appended; every
        ''' other value is left unchanged.
        ''' </summary>
        Private Shared Sub SetEditFlag( _
           ByRef enmEditFlag As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag _
           )
            'マスタ予約やID情報予約は、botから受け取った情報をそのまま書き込む。よって全てactualとして保持する。
            Select Case enmEditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
                    enmEditFlag = DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended
            End Select
        End Sub

    End Class


End Namespace
