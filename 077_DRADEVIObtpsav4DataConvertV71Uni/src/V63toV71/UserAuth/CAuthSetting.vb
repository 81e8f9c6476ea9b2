' Converts a V63 user-authentication setting into the V71 form, covering common mode, server
' settings, function limits, track mode and the public user. ConvertItem fills or creates the V71
' object section by section, calling ConvertList once per Active Directory domain entry;
' ConvertList copies its index, entry and domain into a new object. Most values are copied as they
' are, but three rules change data on the way. An AuthType of DeviceAndServer is replaced by the
' source DefaultAuthType. Five server function-limit flags are derived from V63 string fields
' ending in 2. A UserSelect track type is resolved through IsNeedTrack, which DataDatatoV71 takes
' from the application option.
Option Strict On
Option Explicit On


'using
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports V63 = DRADEVIO.bt.psa.v4.DataObjectV63
Imports V71 = DRADEVIO.bt.psa.v4.DataObjectV71

Namespace V63toV71.UserAuth

    ''' <summary>
    ''' Class CAuthSetting
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        '************************************************************************************************
        ' Function:		ConvertItem
        ' Description:	Convert class to object
        ' Returns:		DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CAuthSetting
        ' Parameter:	DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CAuthSetting
        ' Remark:      
        '************************************************************************************************
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV63.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CAuthSetting, _
                                           ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CAuthSetting
            ' Loop counter for the Active Directory domain list below.
            Dim index As Integer = 0
            ' dest is ByRef: passing Nothing, as DataDatatoV71 does, creates a new setting and
            ' writes it back to the caller's variable; a supplied object has its nested parts
            ' overwritten in place.
            If IsNothing(dest) = True Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CAuthSetting
            End If
            With dest

                ' CommonMode
                With .CommonMode
                    ' LimitAction
                    .LimitAction = source.CommonMode.LimitAction
                    ' IsNoAuthPrintOn
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    ' IsNoAuthPullScanOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                ' AuthMode
                With .AuthMode

                    ' AuthType
                    If source.AuthMode.AuthType = "DeviceAndServer" Then
                        ' A V63 DeviceAndServer mode is not carried over as such; the V71 setting
                        ' takes the V63 DefaultAuthType instead, and any other AuthType string is
                        ' copied unchanged.
                        .AuthType = source.AuthMode.DefaultAuthType
                    Else
                        .AuthType = source.AuthMode.AuthType
                    End If
                    'IsListOn
                    .IsListOn = source.AuthMode.IsListOn
                    'AssignedAuthUser
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    'IsPublicUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    'IsBoxAdmin
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    ' ServerSetting
                    With .ServerSetting
                        ' Server connection values are copied unchanged, including the domain,
                        ' tree and context strings and the default domain.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        'ActiveDirectoryDomainInfoList 
                        .ActiveDirectoryDomainInfoList = New V71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                        ' The V71 list was just replaced by a new empty one, so a supplied dest
                        ' loses its earlier entries instead of gaining duplicates. Entries are
                        ' appended in source order, and an empty source list leaves the new list
                        ' empty; two source domains, for example, give two converted entries,
                        ' index 0 then 1.
                        For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(index)))
                        Next

                        ' FunctionLimit
                        With .FunctionLimit

                            ' These plain copies give the starting values. The print, scan,
                            ' print-send, copy and fax-send flags are overwritten just below, so
                            ' only the remaining flags keep what this block copies.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser
                            .IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload
                            .IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload

                            ' The V63 string fields ending in 2 decide the final values of five
                            ' flags: exactly Off gives False and any other string gives True. For
                            ' example, EnablePrint2 set to On makes IsEnablePrint True even when
                            ' the copied IsEnablePrint was False.
                            Dim _FuncLimitTemp As V63.Device.UserAuth.Parameter.CFunctionLimit
                            _FuncLimitTemp = source.AuthMode.ServerSetting.FunctionLimit
                            If _FuncLimitTemp.EnablePrint2 = "Off" Then
                                ' Writing through the full dest path reaches the same
                                ' FunctionLimit object that the surrounding With block targets.
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True
                            End If
                            If _FuncLimitTemp.EnablePrintSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True
                            End If
                            If _FuncLimitTemp.EnableCopy2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True
                            End If
                            If _FuncLimitTemp.EnableScan2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True
                            End If
                            If _FuncLimitTemp.EnableFaxSend2 = "Off" Then
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = False
                            Else
                                dest.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True
                            End If


                        End With
                    End With
                End With

                ' TrackMode
                With .TrackMode
                    ' TrackType is copied first, and only the value UserSelect is then rewritten;
                    ' every other track type passes through as it is.
                    .TrackType = source.TrackMode.TrackType
                    ' A UserSelect value becomes OnWithUserAuthentication when IsNeedTrack is True
                    ' and None when it is False, so the V71 setting never keeps UserSelect.
                    If .TrackType = "UserSelect" Then

                        '20160426 Update-S
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"

                        Else
                            .TrackType = "None"
                        End If

                    End If
                    '20160426 Update-E

                End With

                ' PublicUserSetting
                With .PublicUserSetting
                    'AuthNo
                    .AuthNo = source.PublicUserSetting.AuthNo
                    'UserType
                    .UserType = source.PublicUserSetting.UserType
                    'Address
                    .Address = source.PublicUserSetting.Address
                    'UserName
                    .UserName = source.PublicUserSetting.UserName
                    'OverWritePassword
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    'Password
                    .Password = source.PublicUserSetting.Password
                    'TargetTrackType
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    'TrackID
                    .TrackID = source.PublicUserSetting.TrackID
                    'TrackName
                    .TrackName = source.PublicUserSetting.TrackName
                    'IconID
                    .IconID = source.PublicUserSetting.IconID

                    '--------------------------------------------------------------------------------------------------
                    ' TotalPrint
                    With .TotalPrint

                        ' Public-user print limits are copied per kind (total, black-and-white and
                        ' color), each with its limit value and whether that limit is on;
                        ' black-and-white and color also carry whether printing is allowed.
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn

                    End With
                    ' BwPrint
                    With .BwPrint

                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit

                    End With
                    ' ColorPrint
                    With .ColorPrint

                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit

                    End With
                    ' ColorSend
                    With .ColorSend

                        ' Color sending carries only whether sending is allowed.
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend

                    End With
                    ' FunctionLimit
                    With .FunctionLimit

                        ' This whole block comes from PublicUserSetting.FunctionLimit.
                        .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
                        ' Unlike the server function limits above, these values are copied
                        ' directly with no Off test, so the V71 public-user limits match the V63
                        ' ones field for field.
                        .EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan
                        .EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend
                        .EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy
                        .EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
                        .IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload
                        .IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload

                    End With

                End With
            End With
            ' The returned reference is the same object now left in the caller's dest variable.
            Return dest
        End Function

        ''' <summary>
        ''' CActiveDirectoryDomainInfoList
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As V63.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                           As V71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' Index
            Return New V71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo() With { _
                    .Index = source.Index, _
                    .Entry = source.Entry, _
                    .ActiveDirectoryDomain = source.ActiveDirectoryDomain}
        End Function

    End Class

End Namespace
