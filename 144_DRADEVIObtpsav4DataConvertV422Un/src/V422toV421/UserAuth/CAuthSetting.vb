' Copies the user-authentication settings from the V422 model into the V421 model. ConvertItem
' walks the common, authentication, tracking and public-user blocks in turn and copies each field
' by name. The only value it changes is the server type, and it rebuilds the Active Directory
' domain list entry by entry through ConvertList. It fills a caller-supplied destination, or
' creates one when given Nothing. Source sub-objects are read without Nothing checks, and
' destination sub-objects such as CommonMode, ServerSetting and FunctionLimit are written into
' rather than created, so both sides must have them in place.
Imports System
Imports System.Collections.Generic

Imports KMV4 = DRADEVIO.bt.psa.v4

Namespace V422toV421.UserAuth

    ''' <summary>
    ''' Class Information
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' dest is ByRef: a Nothing argument is replaced by a new object that the caller also
        ''' receives, and that same instance is returned.
        ''' </summary>
        Public Shared Function ConvertItem( _
                ByVal source As KMV4.DataObjectV422.Device.UserAuth.CAuthSetting _
                , ByRef dest As KMV4.DataObjectV421.Device.UserAuth.CAuthSetting) _
            As KMV4.DataObjectV421.Device.UserAuth.CAuthSetting

            ' Loop index for rebuilding the Active Directory domain list below.
            Dim iCountLoop As Integer = 0

            ' An existing dest keeps any members not assigned below, since only the named fields
            ' are overwritten.
            If dest Is Nothing _
                Then dest = New KMV4.DataObjectV421.Device.UserAuth.CAuthSetting()

            With dest
                'Convert CommonMode.
                With .CommonMode
                    '109 Limit action
                    .LimitAction = source.CommonMode.LimitAction
                    '110 If user is not authenticated, you can print a document.
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn()
                    '111 If user is not authenticated, you can "Search an original" and "Scan to PC".
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn()
                End With

                'Convert AuthMode.
                With .AuthMode
                    '113 Authentication method
                    .AuthType = source.AuthMode.AuthType
                    '114 User list
                    .IsListOn = source.AuthMode.IsListOn()
                    '115 Assigned authentication user
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser()
                    '116 Public User
                    .IsPublicUser = source.AuthMode.IsPublicUser()
                    '117 BoxAdmin
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin()
                    '118 Server Setting
                    With .ServerSetting
                        '118.1
                        If source.AuthMode.ServerSetting.ServerType = "NdsOverTcpIp" Then
                            ' Only a server type equal to NdsOverTcpIp is renamed; for example, a
                            ' source of NdsOverTcpIp yields Nds in the V421 object.
                            .ServerType = "Nds"
                        Else
                            ' Any other value, including Nothing, is passed through as it is.
                            .ServerType = source.AuthMode.ServerSetting.ServerType()
                        End If
                        '118.2
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain()
                        '118.3	
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain()
                        '118.4	
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree()
                        '118.5	
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext()
                        '118.6	
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword()

                        '118.7
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                        '================================================================================
                        '   [118.2](Ver4.2.2 Add) Active Directory domain list
                        '================================================================================
                        .ActiveDirectoryDomainInfoList = New KMV4.DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        ' A new list replaces any existing one, so earlier destination entries are
                        ' discarded. With zero source entries the loop does not run and the list
                        ' stays empty; with two entries the result holds two converted entries in
                        ' the same order.
                        For iCountLoop = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count() - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iCountLoop)))
                        Next
                        '118.29 FunctionLimit
                        With .FunctionLimit
                            ' The eight function-limit flags are copied one to one; the same set
                            ' is copied again, separately, for the public user below.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
                        End With
                    End With

                End With

                'Convert TrackMode.
                With .TrackMode
                    '119 Track Type
                    .TrackType = source.TrackMode.TrackType()
                End With

                'Convert PublicUserSetting
                With .PublicUserSetting
                    '120.1 No
                    .AuthNo = source.PublicUserSetting.AuthNo()
                    '120.2
                    .UserType = source.PublicUserSetting.UserType()
                    '120.4
                    .Address = source.PublicUserSetting.Address()
                    '120.5
                    .UserName = source.PublicUserSetting.UserName()
                    '120.6
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword()
                    '120.7
                    .Password = source.PublicUserSetting.Password()
                    '120.8
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType()
                    '120.11
                    .TrackID = source.PublicUserSetting.TrackID()
                    '120.13
                    .TrackName = source.PublicUserSetting.TrackName()
                    '120.15
                    .IconID = source.PublicUserSetting.IconID()

                    ' Public-user function limits come from the public-user source block,
                    ' independent of the server-setting limits above, even though both use the
                    ' same flag names.
                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    End With

                    ' The total print block carries a limit and a switch, while the
                    ' black-and-white and colour blocks each add an IsPrint flag; all limits are
                    ' copied without range checks.
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    ' For sending, only the colour-send permission is copied.
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With
                End With

            End With

            ' This is the same instance the caller's dest holds after the call.
            Return dest

        End Function

        ''' <summary>
        ''' Convert ActiveDirectoryDomainInfo.
        ''' </summary>
        ''' <param name="source">KMV4.DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo</param>
        ''' <returns>KMV4.DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList( _
            ByVal source As KMV4.DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
            As KMV4.DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' A new V421 entry is made on each call, so entries in the converted list never share
            ' an object with each other or with the source.
            Dim dest As New KMV4.DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()

            With dest
                ' Index, Entry and the domain name are copied unchanged, so the V421 list keeps
                ' the source's numbering.
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function

    End Class


End Namespace
