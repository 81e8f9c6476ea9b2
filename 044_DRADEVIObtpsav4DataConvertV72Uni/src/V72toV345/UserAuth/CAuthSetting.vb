' Copies a V72 user-authentication setting into the V345 object model. ConvertItem walks the
' common mode, authentication mode with its server setting, tracking mode and public-user setting,
' and copies most fields unchanged. It rewrites a few: two combined authentication types are
' remapped, and a user-selected tracking type is resolved with the caller's flag. Several
' function-limit and print flags are recomputed from the V72 string fields, which hold "Off",
' "BlackOnly" or "All". ConvertList copies one Active Directory domain entry and is called once
' per entry while the domain list is rebuilt.
Imports DRADEVIO.bt.psa.v4.DataObjectV72
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV345

Namespace V72toV345.UserAuth

    ''' <summary>
    ''' AuthSettingのDataConvert
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting


#Region "Public Method"

        ''' <summary>
        ''' DataObjectのオブジェクト内のデータを他のDataObjectのプロパティにコピーする
        ''' </summary>
        ''' <param name="source">コピー元のDataObject</param>
        ''' <param name="dest">コピー先のDataObject</param>
        ''' <param name="IsNeedTrack"></param>
        ''' <returns>コピー後のDataObject</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV72.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV345.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV345.Device.UserAuth.CAuthSetting
            Dim cnt As Integer = 0

            ' A non-Nothing dest is filled in place, and fields not written below keep their prior
            ' values. CConvertDevice passes Nothing, so there a new object is always built.
            If dest Is Nothing Then
                dest = New DataObjectV345.Device.UserAuth.CAuthSetting
            End If

            With dest
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                With .AuthMode
                    ' Example: "DeviceAndServer" takes whatever DefaultAuthType holds, and
                    ' "DeviceAndExtServer" always becomes "Device". Any other string, such as
                    ' "Device", passes through unchanged.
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
                    With .ServerSetting
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' The domain list is replaced, not appended to, so converting into an
                        ' existing dest never duplicates entries. An empty source list leaves an
                        ' empty list because the loop body does not run.
                        .ActiveDirectoryDomainInfoList = New DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        For cnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(cnt)))
                        Next

                        With .FunctionLimit

                            ' These boolean copies are provisional. Print, scan, print-send, copy
                            ' and fax-send are overwritten just below from the string fields, so
                            ' only box, scan-to-USB and manual address input keep the V72
                            ' booleans.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            ' Inside this block the leading dot refers to the source
                            ' FunctionLimit, which is why the destination is written through its
                            ' full dest path.
                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' Any value other than "Off" enables the function, so "All" and
                                ' "BlackOnly" both give True. The boolean cannot keep the
                                ' black-only distinction.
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

                ' TrackType is copied first and then tested on the destination. Only "UserSelect"
                ' is rewritten; every other value passes through unchanged.
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                    If .TrackType = "UserSelect" Then
                        ' True gives "OnWithUserAuthentication" and False gives "None". In
                        ' CConvertDevice this flag comes from the BulkFunctionConvertUserSelect
                        ' application option.
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                ' Public-user identity, password and tracking fields are copied as they are,
                ' including the password itself.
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
                    .IconID = source.PublicUserSetting.IconID

                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    ' The IsPrint values copied here for black-and-white and color print are
                    ' replaced further down from the string fields. Only the limit and limit
                    ' switch survive from this copy.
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

                    ' IsSend is also recomputed further down from the scan and fax-send string
                    ' fields, so this copy does not survive.
                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    ' This follows the same pattern as the server-setting function limit: copy the
                    ' booleans, then override five of them from the V72 string fields.
                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        With source.PublicUserSetting.FunctionLimit
                            ' As in the server setting, anything but "Off" counts as enabled.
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

                            ' These flags overwrite the IsPrint values copied above.
                            ' ColorPrint.IsPrint is True only if print, print-send or copy is
                            ' "All". BwPrint.IsPrint is True only if
                            ' print, print-send or copy is "All" or "BlackOnly". Example: print
                            ' "Off", print-send "Off", copy "BlackOnly" gives BwPrint.IsPrint
                            ' True. If all three are "Off", it is False.
                            If ((.EnablePrint2 = "All") OrElse (.EnablePrintSend2 = "All") OrElse (.EnableCopy2 = "All")) Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = True
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            ElseIf ((.EnablePrint2 = "BlackOnly") OrElse (.EnablePrintSend2 = "BlackOnly") OrElse (.EnableCopy2 = "BlackOnly")) Then
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            Else
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = False
                            End If

                            ' Color send stays on if either scan or fax send is not "Off".
                            ' Example: scan "BlackOnly" with fax send "Off" gives True; only both
                            ' "Off" gives False.
                            If (.EnableScan2 = "Off") AndAlso (.EnableFaxSend2 = "Off") Then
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

#End Region

#Region "Private Methods"

        ''' <summary>
        ''' ActiveDirectoryDomainInfoのデータを作成する
        ''' </summary>
        ''' <param name="source">コピー元のDataObject</param>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' A new V345 entry is made on every call, so the rebuilt list holds no source objects.
            ' Index, Entry and domain name are copied without checks.
            Dim item As New DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            item.Index = source.Index
            item.Entry = source.Entry
            item.ActiveDirectoryDomain = source.ActiveDirectoryDomain

            Return item
        End Function

#End Region

    End Class

End Namespace
