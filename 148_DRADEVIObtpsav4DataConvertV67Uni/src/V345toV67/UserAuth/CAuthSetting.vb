' Converts a V345 user-authentication setting into V67 form. ConvertItem walks the common mode,
' the authentication mode with its server setting, the track mode and the public-user setting,
' copying matching fields. It calls ConvertList once for each Active Directory domain entry. Where
' V67 adds string permission fields next to the old booleans, ConvertItem derives them. The server
' limits map True to "All" and False to "Off". The public-user limits also consult the colour
' print and colour send settings to choose between "All", "BlackOnly" and "Off".
Namespace V345toV67.UserAuth
    Public Class CAuthSetting

        Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.UserAuth.CAuthSetting,
                                           ByRef dest As DataObjectV67.Device.UserAuth.CAuthSetting) As DataObjectV67.Device.UserAuth.CAuthSetting

            ' Nothing gives a new object. An existing object is overwritten in place and handed
            ' back through both the ByRef argument and the return value.
            If (dest Is Nothing) Then
                dest = New DataObjectV67.Device.UserAuth.CAuthSetting
            End If

            Dim index As Integer = 0
            With dest

                ' The code writes into the CommonMode, AuthMode, TrackMode and PublicUserSetting
                ' objects that dest already holds rather than creating new ones.
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                With .AuthMode
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    With .ServerSetting
                        ' Server type and domain names are copied as plain values.
                        ' DefaultActiveDirectoryDomain is taken from the source as it stands and
                        ' is not picked from the domain list.
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext
                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' The domain list is always replaced by a new one, so any entries dest
                        ' already had are dropped. Entries are appended in source order, one
                        ' ConvertList result per source item, so three source entries give three
                        ' entries with the same Index values.
                        .ActiveDirectoryDomainInfoList = New DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
                        Next

                        ' The six booleans are copied unchanged. Then five V67 string fields are
                        ' derived from them with no other input: True becomes "All" and False
                        ' becomes "Off". IsEnableBox has no string counterpart.
                        With .FunctionLimit
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox

                            '#################################################################################
                            ' 2009.12.04 Added for V67
                            '################################################################################# 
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
                            '#################################################################################
                        End With
                    End With
                End With

                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                ' Public-user fields, including Password and the print limits, are copied as they
                ' are; no limit value is checked or rescaled.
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

                    With .ColorSend
                        .IsSend = source.PublicUserSetting.ColorSend.IsSend
                    End With

                    ' The booleans are copied first. The string fields below then combine each
                    ' function switch with the colour settings copied above.
                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox

                        '#################################################################################
                        ' 2009.09.02 Fixed for V67(1142)
                        '################################################################################# 
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrint = True) Then
                            ' When print is allowed, colour printing gives "All"; otherwise
                            ' black-and-white printing gives "BlackOnly". If neither IsPrint flag
                            ' is True, EnablePrint2 is not assigned and keeps whatever value dest
                            ' already held.
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnablePrint2 = "All"
                            Else
                                If (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                    .EnablePrint2 = "BlackOnly"
                                End If
                            End If
                        Else
                            ' A disabled function is "Off" whatever the colour settings say. For
                            ' example, IsEnablePrint False with ColorPrint.IsPrint True still
                            ' gives "Off".
                            .EnablePrint2 = "Off"
                        End If

                        ' Print-send follows the same rule as print and is also keyed on
                        ' ColorPrint and BwPrint, not on ColorSend.
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnablePrintSend2 = "All"
                            Else
                                If (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                    .EnablePrintSend2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan = True) Then
                            ' Scan uses ColorSend instead of the print flags and has no unassigned
                            ' case. With scan enabled and ColorSend.IsSend False, the result is
                            ' always "BlackOnly", and no black-and-white flag is checked.
                            If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If

                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy follows the print rule. For example, IsEnableCopy True,
                        ' ColorPrint.IsPrint False and BwPrint.IsPrint True give EnableCopy2
                        ' "BlackOnly".
                        If (source.PublicUserSetting.FunctionLimit.IsEnableCopy = True) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnableCopy2 = "All"
                            Else
                                If (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                    .EnableCopy2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        ' Fax send follows the scan rule and is keyed on ColorSend.IsSend.
                        If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True) Then
                            If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                                .EnableFaxSend2 = "All"
                            Else
                                .EnableFaxSend2 = "BlackOnly"
                            End If
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                        '#################################################################################

                    End With

                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds a new V67 domain entry from one V345 entry, copying Index, Entry and
        ''' ActiveDirectoryDomain unchanged. ConvertItem calls it once for each list item.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim info As New DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            With info
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With
            Return info
        End Function
    End Class
End Namespace
