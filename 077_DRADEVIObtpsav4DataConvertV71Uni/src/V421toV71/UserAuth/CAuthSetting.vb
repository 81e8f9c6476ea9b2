' Converts user authentication settings from the v4.21 objects to V71. ConvertItem copies the
' common mode, the authentication mode with its server settings, the track type and the public
' user settings into nested objects that dest already holds. The V71 model adds five string-valued
' options (EnableCopy2, EnableScan2, EnablePrintSend2, EnableFaxSend2, EnablePrint2) with no v4.21
' counterpart. These are derived from the source booleans: for server settings from the function
' limit alone, and for the public user from the function limit combined with the colour and
' black-and-white print and send flags. ConvertList converts one Active Directory domain entry and
' is called once per entry of the server's domain list.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth

Namespace V421toV71.UserAuth
    Public Class CAuthSetting
        ''' <summary>
        '''  Get value [AuthSetting] for v4.2.1 to V4.7
        ''' </summary>
        ''' <param name="source">[AuthSetting] for v4.2.1</param>
        ''' <param name="dest">[AuthSetting]  for V4.7</param>
        ''' <returns>[AuthSetting] for v4.7 </returns>
        Public Overloads Shared Function ConvertItem( _
                             ByVal source As DataObjectV421.Device.UserAuth.CAuthSetting, _
                             ByRef dest As DataObjectV71.Device.UserAuth.CAuthSetting) _
                            As DataObjectV71.Device.UserAuth.CAuthSetting
            Dim j As Integer = 0
            ' When a dest is given, it is updated in place and members not written here keep their
            ' old values. Nothing is replaced by a new object that the caller also receives
            ' through ByRef.
            If dest Is Nothing Then
                dest = New DataObjectV71.Device.UserAuth.CAuthSetting
            End If
            With dest

                '.CommonMode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                '.AuthMode
                With .AuthMode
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
                        ' The domain list is always replaced by a new list rather than merged with
                        ' the existing one. A source with zero entries yields an empty list.
                        .ActiveDirectoryDomainInfoList = New DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        ' The loop runs from 0 to Count - 1, so entries keep their order and
                        ' index. A Nothing source list throws here.
                        For j = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1

                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(j)))

                        Next

                        ' The eight booleans are copied as they are. Each of the five V71 options
                        ' is then two-state, "All" when the matching source flag is True and "Off"
                        ' otherwise. For example, IsEnableFaxSend = False gives EnableFaxSend2 =
                        ' "Off". IsEnableBox, IsEnableScanToUsb and IsEnableAddressManualInput get
                        ' no derived option.
                        With .FunctionLimit
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            'v4.7.x ($ Adding four option "Copy + Copy2, Scan + Scan2,  Fax Send + Fax Send 2, Print + Print 2")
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

                ' Only TrackType is copied into the existing TrackMode object.
                .TrackMode.TrackType = source.TrackMode.TrackType

                '.PublicUserSetting
                With .PublicUserSetting
                    ' All public user fields, including Password, are copied unchanged. The nested
                    ' limit objects below are filled in the objects dest already holds.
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

                    '.TotalPrint
                    With .TotalPrint
                        .Limit = source.PublicUserSetting.TotalPrint.Limit
                        .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
                    End With

                    '.BwPrint
                    With .BwPrint
                        .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
                        .Limit = source.PublicUserSetting.BwPrint.Limit
                    End With

                    '.ColorPrint
                    With .ColorPrint
                        .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
                        .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
                        .Limit = source.PublicUserSetting.ColorPrint.Limit
                    End With

                    '.ColorSend
                    .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend


                    '.FunctionLimit
                    With .FunctionLimit
                        ' After the booleans are copied, the five options are derived as three
                        ' states. Print, print-send and copy use ColorPrint and BwPrint, while
                        ' scan and fax send use ColorSend.
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        'v4.7.x ($ Adding four option "Copy + Copy2, Scan + Scan2,  Fax Send + Fax Send 2, Print + Print 2")
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            ' Colour printing allowed gives "All", else black-and-white printing
                            ' allowed gives "BlackOnly". If neither is allowed while IsEnablePrint
                            ' is True, EnablePrint2 is not assigned and keeps whatever dest
                            ' already held.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnablePrint2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        ' Follows the same rule as EnablePrint2, including leaving the option
                        ' unassigned when the function is enabled but neither colour nor
                        ' black-and-white printing is allowed.
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrintSend2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnablePrintSend2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            ' Unlike the print-based options, this always gets a value.
                            ' IsEnableScan = True with ColorSend.IsSend = False gives "BlackOnly",
                            ' never an unassigned state.
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Worked case: IsEnableCopy = True, ColorPrint.IsPrint = False and
                        ' BwPrint.IsPrint = True give EnableCopy2 = "BlackOnly". The same values
                        ' with BwPrint.IsPrint = False leave EnableCopy2 unchanged.
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnableCopy2 = "All"
                            Else
                                If source.PublicUserSetting.BwPrint.IsPrint = True Then
                                    .EnableCopy2 = "BlackOnly"
                                End If
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        ' Like scan, fax send depends only on ColorSend.IsSend and always receives
                        ' "All", "BlackOnly" or "Off".
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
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
            ' Returns the same instance that the ByRef dest now refers to.
            Return dest
        End Function
        ''' <summary>
        ''' Builds a new V71 domain entry from one v4.21 entry by copying Index, Entry and
        ''' ActiveDirectoryDomain. A Nothing source throws on the first property read.
        ''' </summary>
        Public Overloads Shared Function ConvertList(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                             As DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Return (New DataObjectV71.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo With {.Index = source.Index, _
                                                                                        .Entry = source.Entry, _
                                                                                        .ActiveDirectoryDomain = source.ActiveDirectoryDomain
                                                                                       }
                   )
        End Function
    End Class
End Namespace
