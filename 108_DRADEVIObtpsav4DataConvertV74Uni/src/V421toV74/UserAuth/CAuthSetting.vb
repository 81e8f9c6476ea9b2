' Converts a V421 user-authentication setting into its V74 form. ConvertItem fills a
' caller-supplied destination, or a new one when it is Nothing, copying common, auth, track and
' public-user settings field by field. It calls ConvertList once per Active Directory domain
' entry. Besides plain copies, it derives the V74 string-valued function limits (EnablePrint2,
' EnableScan2 and the like) from the V421 boolean flags, with different rules for the server
' setting and for the public user. The result is both returned and left in the ByRef destination.
Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth
Imports V74Para = DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter
Imports V421Para = DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter
Namespace V421toV74.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        ''' Convert all properties of Device User Auth AuthSetting object.
        ''' </summary>
        ''' <param name="source">Source object.</param>
        ''' <param name="dest">Destination object.</param>
        ''' <returns>User AuthSetting object.</returns>
        Public Shared Function ConvertItem(ByVal source As V421.CAuthSetting, ByRef dest As V74.CAuthSetting) As V74.CAuthSetting
            Dim iLoop As Integer = 0

            'If Destination is nothing, create new instance of Destination
            'Khác nothing thì phải sử dụng instance của Destination, không được tạo instance mới.
            If dest Is Nothing Then
                dest = New V74.CAuthSetting()
            End If

            With dest
                ''Convert CCommonMode: not changed
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With
                ''Convert CAuthMode: not changed
                With .AuthMode
                    ' Auth mode values, including server type, domain names and NDS tree and
                    ' context, are copied as they are.
                    .AuthType = source.AuthMode.AuthType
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
                        ' The domain list is always replaced by a new list, which drops any
                        ' entries a reused destination held. An empty source list yields an empty
                        ' list, and each entry becomes a new object through ConvertList.
                        .ActiveDirectoryDomainInfoList = New V74Para.CActiveDirectoryDomainInfoList
                        For iLoop = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iLoop)))
                        Next
                        With .FunctionLimit
                            ' The eight boolean limits are copied unchanged, and the derived
                            ' string limits below are then set from the same source flags.
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            '2009.11.18 GetDeviceSetting In Version 3.00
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
                    End With
                End With
                ''Convert CTrackMode: not changed
                .TrackMode.TrackType = source.TrackMode.TrackType
                ''Convert CAuthUserSetting
                With .PublicUserSetting
                    ' Public-user identity, password, track and icon fields are copied unchanged.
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
                    ' The limit values and on/off switches for total, black-and-white and colour
                    ' printing, plus the colour-send permission, are copied one by one. The print
                    ' and send flags also feed the derived public-user limits below.
                    .TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit
                    .TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    .BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                    .BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                    .BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit
                    .ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                    .ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                    .ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit
                    .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend
                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        'update version 3.0 modify data
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If
                        ' Print-send follows the same print-based rule. It also leaves
                        ' EnablePrintSend2 unassigned when neither colour nor black-and-white
                        ' printing is allowed.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        ' Scan depends on the colour-send flag instead of the print flags and has
                        ' no unassigned case. Enabled scanning gives "All" when colour send is
                        ' allowed and "BlackOnly" otherwise.
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If
                        ' Copy uses the print flags, like print and print-send, so the copy colour
                        ' follows ColorPrint.IsPrint. EnableCopy2 is likewise left unassigned when
                        ' neither print flag is set.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        ' Fax send mirrors scan: it uses ColorSend.IsSend, so an enabled fax send
                        ' without colour send gives "BlackOnly".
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
                End With
            End With
            ' The same object left in the ByRef destination is returned, so a caller passing
            ' Nothing can take the new instance from either.
            Return dest
        End Function
        ''' <summary>
        ''' Convert list from old to destination.
        ''' </summary>
        ''' <param name="source">List source.</param>
        ''' <returns>CActiveDirectoryDomainInfo old to CActiveDirectoryDomainInfo new.</returns>
        Public Shared Function ConvertList(ByVal source As V421Para.CActiveDirectoryDomainInfo) As V74Para.CActiveDirectoryDomainInfo
            ' Builds a new V74 domain entry from one V421 entry by copying the index, entry and
            ' domain name. It converts a single item despite its name, and ConvertItem calls it
            ' once per list element.
            Dim Result As New V74Para.CActiveDirectoryDomainInfo
            Result.Index = source.Index
            Result.Entry = source.Entry
            Result.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            Return Result
        End Function
    End Class
End Namespace
