' Converts V53 user-authentication settings into the V31 form, translating some values rather than
' copying them verbatim. ConvertItem fills a caller-supplied or newly made destination section by
' section: common mode, auth mode with its server settings and domain list, track mode and the
' public-user setting. Several blocks first copy V53 Boolean flags directly and then overwrite
' them from the V53 string-valued "2" fields, so the later assignments decide the result.
' ConvertList converts one Active Directory domain entry and is called for each entry of the
' domain list.
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports DataObjectV50 = DRADEVIO.bt.psa.v4.DataObjectV50
Imports DataObjectV51 = DRADEVIO.bt.psa.v4.DataObjectV51
Imports DataObjectV53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports DataObjectV61 = DRADEVIO.bt.psa.v4.DataObjectV61



Namespace V53toV31.UserAuth

    Public Class CAuthSetting

        ''' <summary>
        ''' dest is ByRef. When the caller passes Nothing, a new V31 object is created, written back
        ''' to the caller's variable and returned. When an existing object is passed, its sections
        ''' are overwritten in place, and fields not assigned here keep their values. Source
        ''' sections such as AuthMode.ServerSetting.FunctionLimit and PublicUserSetting.TotalPrint
        ''' are read without null checks, so a missing one raises a NullReferenceException.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CAuthSetting _
                                                       , ByRef dest As DataObjectV31.Device.UserAuth.CAuthSetting _
                                                       , ByVal IsNeedTrack As Boolean) As DataObjectV31.Device.UserAuth.CAuthSetting

            Dim i As Int32 = 0
            If dest Is Nothing Then
                dest = New DataObjectV31.Device.UserAuth.CAuthSetting
            End If

            With dest
                '============CommonMode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                '============AuthMode
                With .AuthMode
                    ' Two combined V53 types are reduced to a single type: "DeviceAndServer" takes
                    ' the source's DefaultAuthType, and "DeviceAndExtServer" becomes "Device".
                    ' Every other value, such as "Device", is copied as is.
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        .AuthType = source.AuthMode.DefaultAuthType
                    ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
                        .AuthType = "Device"
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If

                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    '==========================ServerSetting
                    With .ServerSetting
                        ' Only this one value is renamed; every other server type string is copied
                        ' across unchanged.
                        If source.AuthMode.ServerSetting.ServerType = "NdsOverTcpIp" Then
                            .ServerType = "Nds"
                        Else
                            .ServerType = source.AuthMode.ServerSetting.ServerType
                        End If

                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        '-------4.0.0.0 Edit for AU Device
                        .ActiveDirectoryDomainInfoList = New DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' The V31 domain list is replaced with a new one and filled by converting
                        ' each source entry through ConvertList in index order, so a source with
                        ' no entries leaves an empty list.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next

                        '==============FunctionLimit
                        With .FunctionLimit
                            ' These direct copies are provisional: the Print, Scan, PrintSend,
                            ' Copy and FaxSend flags are overwritten just below from the string
                            ' fields, so only IsEnableBox keeps the value copied here.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox

                            ' Inside this With the implicit target is the source limit, so the
                            ' destination is written through the full dest path. A string field
                            ' equal to "Off" turns the flag off, and any other value, including
                            ' "All" or "BlackOnly", turns it on; EnableCopy2 = "BlackOnly", for
                            ' example, gives IsEnableCopy = True.
                            With source.AuthMode.ServerSetting.FunctionLimit
                                If .EnablePrint2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                                End If

                                If .EnablePrintSend2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                                End If

                                If .EnableCopy2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                                End If

                                If .EnableScan2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                                End If

                                If .EnableFaxSend2 = "Off" Then
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                                Else
                                    dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                                End If

                            End With
                        End With
                    End With
                End With

                '=============TrackMode
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType

                    ' A "UserSelect" tracking type is resolved to a fixed one using IsNeedTrack:
                    ' True yields "OnWithUserAuthentication", False yields "None". Other tracking
                    ' types stay as copied.
                    If .TrackType = "UserSelect" Then
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If

                End With

                'PublicUserSetting
                With .PublicUserSetting
                    ' Public-user identity fields, including the password, are copied verbatim
                    ' with no conversion.
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName

                    ''''''''''''''' <V61> <ReqNo.T.B.D> Not supported MonoTwinColor
                    'TotalPrint
                    With .TotalPrint
                        ' TotalPrint is copied field for field. BwPrint and ColorPrint below are
                        ' copied too, but their IsPrint values are later overwritten from the
                        ' print-related string fields.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    'BwPrint
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    'ColorPrint
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    'ColorSend
                    With .ColorSend
                        ' Provisional: IsSend is recomputed further down from the scan and fax
                        ' string fields.
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    'ÅèÅo ÅóÅíÅöÅWÅjÉÖÅ[Éfâ¬î\èàóù                        
                    With .FunctionLimit

                        ''''''<V10.0.2>ïœçXÅFÇ±Ç±Ç©ÇÁ>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>>
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        ' As in the server-setting block, these copies are overwritten for Print,
                        ' Scan, PrintSend, Copy and FaxSend; IsEnableBox alone keeps the copied
                        ' value.
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox

                        ' Each string field maps "Off" to False and any other value to True on the
                        ' destination flag; dest is named in full because this With targets the
                        ' source.
                        With source.PublicUserSetting.FunctionLimit
                            If .EnablePrint2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                            End If

                            If .EnablePrintSend2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True
                            End If

                            If .EnableCopy2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                            End If

                            If .EnableScan2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                            End If

                            If .EnableFaxSend2 = "Off" Then
                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                            End If

                            ' The IsPrint flags are overwritten from the Print, PrintSend and Copy
                            ' levels. Any "All" among them enables both colour and
                            ' black-and-white. Otherwise any "BlackOnly" enables black-and-white
                            ' only, and otherwise both are disabled. Print "BlackOnly" with Copy
                            ' "All" takes the first branch and enables both. Print "BlackOnly"
                            ' with PrintSend and Copy both "Off" enables black-and-white only.
                            If (.EnablePrint2 = "All" OrElse .EnablePrintSend2 = "All" OrElse .EnableCopy2 = "All") Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = True
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            ElseIf (.EnablePrint2 = "BlackOnly" OrElse .EnablePrintSend2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly") Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            Else
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = False
                            End If


                            ' IsSend is False only when both scan and fax send are "Off"; if
                            ' either has any other value it is True, so Scan "Off" with FaxSend
                            ' "All" gives True.
                            If (.EnableScan2 = "Off" AndAlso .EnableFaxSend2 = "Off") Then
                                dest.PublicUserSetting.ColorSend.IsSend = False
                            Else
                                dest.PublicUserSetting.ColorSend.IsSend = True
                            End If

                        End With

                    End With

                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Creates a new V31 domain entry carrying the index, entry and domain name of one V53
        ''' entry; the source must not be Nothing, since its properties are read directly.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Dim Dest As New DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With Dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return Dest
        End Function
    End Class


End Namespace
