' Converts a V40 user-authentication setting tree into the V71 shape. ConvertItem walks the
' common, auth, server, track and public-user sections. It copies values straight across or turns
' V40 string switches into Booleans, and it derives the V71 "2" function-limit fields as All,
' BlackOnly or Off. The ConvertList overloads build single Active Directory domain entries and
' authentication-server entries, which ConvertItem uses to fill a V71 server list that always ends
' with exactly 20 entries. Each server entry built by ConvertList passes its EditFlag through
' SetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V40toV71.Common

Namespace V40toV71.UserAuth

    ''' <summary>
    ''' Every member is Shared and works only on the objects passed in, so no state is kept between
    ''' calls.
    ''' </summary>
    Public Class CAuthSetting


        '//***************************************************************************
        '/// <summary>
        '/// Converts the item.
        '/// </summary>
        '/// <param name="source">The source.</param>
        '/// <param name="dest">The dest.</param>
        '/// <returns>CAuthSetting</returns>
        '//***************************************************************************
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV40.Device.UserAuth.CAuthSetting, _
                                                    ByRef dest As DataObjectV71.Device.UserAuth.CAuthSetting) As DataObjectV71.Device.UserAuth.CAuthSetting

            ' myIndex is the loop counter for all three loops below, and each For header resets
            ' it.
            Dim myIndex As Integer = 0
            ' dest is ByRef. When the caller passes Nothing, a new V71 object is created and also
            ' written back to the caller's variable. Otherwise the existing object is filled in
            ' place, and fields not assigned here keep their earlier values.
            If dest Is Nothing Then
                dest = New DataObjectV71.Device.UserAuth.CAuthSetting
            End If

            With dest
                ' The edit flag is mapped by name; a V40 value outside the seven known members
                ' becomes the V71 enum default.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction                        'LimitAction
                    ' V40 stores these switches as strings. ChengeBoolean makes empty text False
                    ' and throws on text CBool cannot read, so one malformed value stops the whole
                    ' conversion.
                    .IsNoAuthPrintOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)               'NoAuthPrintOn
                    .IsNoAuthPullScanOn = CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)         'NoAuthPullScanOn
                End With
                Dim myAuthType As String
                With .AuthMode
                    ' The auth type is kept in a local because it is tested further down, inside
                    ' the ServerSetting block, to decide whether a primary server entry is added.
                    myAuthType = source.AuthMode.AuthType
                    .AuthType = source.AuthMode.AuthType                                    'AuthType
                    .IsListOn = CCommon.ChengeBoolean(source.AuthMode.ListOn)                      'ListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser                'AssignedAuthUser
                    .IsPublicUser = CCommon.ChengeBoolean(source.AuthMode.PublicUser)                    'PublicUser
                    .IsBoxAdmin = CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)                        'BoxAdmin
                    '//******************************'
                    '***   Server Setting
                    '//******************************'
                    With .ServerSetting
                        ' intAuthServerInfoIndex is the 1-based number of the next free slot in
                        ' AuthenticationServerInfoList. The padding loop at the end starts from
                        ' it.
                        Dim intAuthServerInfoIndex As Integer

                        ' FunctionLimit
                        With .FunctionLimit
                            .IsEnablePrint = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)            'EnablePrint
                            .IsEnableScan = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)              'EnableScan
                            .IsEnableFaxSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)        'EnableFaxSend
                            .IsEnableCopy = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)              'EnableCopy
                            .IsEnablePrintSend = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)    'EnablePrintSend
                            .IsEnableBox = CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)                'EnableBox

                            ' These two are already Booleans in V40 and are copied without
                            ' conversion.
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            'TO:9500専用項目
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

                        '//******************************'
                        'CActiveDirectoryDomainInfoList
                        '//******************************'
                        .ActiveDirectoryDomainInfoList = New DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' Every V40 domain entry is copied, with no cap. Passing Nothing as dest
                        ' makes ConvertList create a fresh object for each one. An empty source
                        ' list leaves the new list empty.
                        For myIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1                  'Add()
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(myIndex), Nothing))
                        Next

                        ' Slot 1 stays free until a primary server entry is added.
                        intAuthServerInfoIndex = 1

                        'AuthenticationServerInfoList
                        .AuthenticationServerInfoList = New DataObjectV71.Device.UserAuth.Parameter.CAuthenticationServerInfoList
                        'AuthenticationServerInfoList(0)
                        If myAuthType = "Server" Then
                            Select Case source.AuthMode.ServerSetting.ServerType
                                Case "ActiveDirectory"
                                    ' The CServerSetting overload builds slot 1 from the domain
                                    ' held in the server setting itself.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intAuthServerInfoIndex = 2

                                    '//******************************'
                                    'AuthenticationServerInfoList(1)-(19)
                                    '//******************************'
                                    For myIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                                        ' At most 19 domain entries (source indices 0 to 18)
                                        ' follow the primary one, so slot 20 is the last. Further
                                        ' domains are still visited but skipped. Example: with 25
                                        ' domains, 19 are added and the counter ends at 21.
                                        If myIndex < 19 Then
                                            .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(myIndex)))
                                            intAuthServerInfoIndex = intAuthServerInfoIndex + 1
                                        End If
                                    Next

                                Case "Nds"
                                    ' For Nds the slot-1 entry carries only IsEntryInfo = False
                                    ' and its edit flag; ConvertList sets no index or name for it.
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intAuthServerInfoIndex = 2

                                Case "Ntlm"
                                    .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                                    intAuthServerInfoIndex = 2

                            End Select
                        End If

                        'Add Space Data
                        '/////////////////////////////////////////////////////////////////////////
                        If intAuthServerInfoIndex <= 20 Then
                            For myIndex = intAuthServerInfoIndex To 20
                                Dim datItem As New DataObjectV71.Device.UserAuth.Parameter.CAuthenticationServerInfo

                                ' A blank entry gets only its slot number as Index, and its edit
                                ' flag does not go through SetEditFlag.
                                datItem.Index = myIndex.ToString
                                .AuthenticationServerInfoList.Add(datItem)
                            Next

                        End If

                    End With

                End With

                ' Only the track type is taken from the V40 track section.
                .TrackMode.TrackType = source.TrackMode.TrackType                       'TrackType

                '//******************************'
                'PublicUser
                '//******************************'
                With .PublicUserSetting
                    '***  CAuthUserSetting
                    '////////////////////////////////////////
                    .AuthNo = source.PublicUserSetting.AuthNo                           'AuthNo
                    .UserType = source.PublicUserSetting.UserType                       'UserType
                    .Address = source.PublicUserSetting.Address                         'Address
                    .UserName = source.PublicUserSetting.UserName                       'UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword     'OverWritePassword
                    .Password = source.PublicUserSetting.Password                       'Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType         'TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID                         'TrackID
                    .TrackName = source.PublicUserSetting.TrackName                     'TrackName
                    .IconID = source.PublicUserSetting.IconID                           'IconID

                    '***  FunctionLimit
                    '/////////////////////////////////////////////////////////////////////////
                    With .FunctionLimit
                        .IsEnablePrint = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)         'EnablePrint
                        .IsEnableScan = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)              'EnableScan
                        .IsEnablePrintSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)    'EnablePrintSend
                        .IsEnableCopy = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)              'EnableCopy
                        .IsEnableFaxSend = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)        'EnableFaxSend
                        .IsEnableBox = CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)                'EnableBox

                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput

                        'TO:9500専用項目
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            ' These tests read the source's Boolean IsPrint properties, so they do
                            ' not depend on the ColorPrint and BwPrint conversion further down.
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' Scan and fax depend only on the colour-send permission. An enabled
                        ' function is All when colour send is allowed and BlackOnly otherwise, so
                        ' these fields are always assigned.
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
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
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

                    '***  TotalPrint
                    '/////////////////////////////////////////////////////////////////////////
                    With .TotalPrint
                        ' Limits are copied as they are; only the on/off switches pass through
                        ' ChengeBoolean.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit                'Limit
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)           'LimitOn
                    End With

                    '***  BwPrint
                    '/////////////////////////////////////////////////////////////////////////
                    With .BwPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)         'LimitOn
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)             'Print
                        .Limit = source.PublicUserSetting.BwPrint.Limit           'Limit
                    End With

                    '***  ColorPrint
                    '/////////////////////////////////////////////////////////////////////////
                    With .ColorPrint
                        .IsLimitOn = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)      'LimitOn
                        .IsPrint = CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)          'Print
                        .Limit = source.PublicUserSetting.ColorPrint.Limit        'Limit
                    End With

                    '***  ColorSend
                    '/////////////////////////////////////////////////////////////////////////
                    With .ColorSend
                        .IsSend = CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)             'Send
                    End With

                End With

            End With

            ' Returns the object dest now refers to, whether it was created here or passed in.
            Return dest
        End Function

        '//***************************************************************************
        '/// <summary>
        '/// Converts the list.
        '/// </summary>
        '/// <param name="source">The source.</param>
        '/// <param name="dest">The dest.</param>
        '/// <returns>CActiveDirectoryDomainInfo</returns>
        '//***************************************************************************
        Public Overloads Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                                ByRef dest As DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' The copy loop calls this with dest = Nothing, so each call creates a new V71 domain
            ' entry. An object passed in is overwritten field by field.
            If dest Is Nothing Then
                dest = New DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            End If

            With dest
                ' Entry stays in its V40 form here; the server-list overload converts it to a
                ' Boolean instead.
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain

            End With

            Return dest
        End Function

        '//***************************************************************************
        '/// <summary>
        '/// Converts the list.
        '/// </summary>
        '/// <param name="source">The source.</param>
        '/// <returns>CAuthenticationServerInfo</returns>
        '//***************************************************************************
        Public Overloads Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CServerSetting) _
                                                            As DataObjectV71.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Builds the primary server entry for slot 1 as a new object on every call.
            Dim authserverInfo As New DataObjectV71.Device.UserAuth.Parameter.CAuthenticationServerInfo

            With authserverInfo
                ' Active Directory and NTLM set Index "1", mark the entry as used and take the
                ' server name from their domain field. Nds sets only IsEntryInfo = False. Any
                ' other server type returns the new object untouched and skips SetEditFlag.
                Select Case source.ServerType
                    Case "ActiveDirectory"
                        .Index = "1"
                        .IsEntryInfo = True
                        .ServerName = source.ActiveDirectoryDomain
                        .ServerType = "ActiveDirectory"
                        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                        ' EditFlag is a property passed ByRef, so VB copies its value in and
                        ' writes the result back after the call. That is how SetEditFlag changes
                        ' the entry's flag.
                        SetEditFlag(.EditFlag)
                    Case "Nds"
                        .IsEntryInfo = False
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

            Return authserverInfo

        End Function

        '//***************************************************************************
        '/// <summary>
        '/// Converts the list.
        '/// </summary>
        '/// <param name="source">The source.</param>
        '/// <returns>CAuthenticationServerInfo</returns>
        '//***************************************************************************
        Public Overloads Shared Function ConvertList(ByVal source As DataObjectV40.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                                                        As DataObjectV71.Device.UserAuth.Parameter.CAuthenticationServerInfo

            ' Builds one of slots 2 to 20 from a V40 domain entry. It keeps the source's own Index
            ' rather than the slot number.
            Dim authserverInfo As New DataObjectV71.Device.UserAuth.Parameter.CAuthenticationServerInfo
            With authserverInfo
                .Index = source.Index
                ' Entry is a string in V40; empty text becomes False and other text goes through
                ' CBool, which throws when it cannot read it.
                .IsEntryInfo = CCommon.ChengeBoolean(source.Entry)
                .ServerType = "ActiveDirectory"
                .ServerName = source.ActiveDirectoryDomain
                .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
                SetEditFlag(.EditFlag)
            End With

            Return authserverInfo

        End Function

        '//***************************************************************************
        '/// <summary>
        '/// Sets the edit flag.
        '/// </summary>
        '/// <param name="enmEditFlag">The enm edit flag.</param>
        '//***************************************************************************
        Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV71.Device.Common.CEnumDefine.EEditFlag)

            ' Only Modified is changed, to Appended; every other flag is left as it is.
            Select Case enmEditFlag
                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                    enmEditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended

            End Select

        End Sub

    End Class

End Namespace
