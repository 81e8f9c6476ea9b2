' Converts a user authentication setting from the V401 data objects to V52. ConvertItem walks the
' common mode, the auth mode with its server setting and function limits, the track mode and the
' public user setting. It copies most fields one to one and derives the string-valued V52
' EnableXxx2 fields from the older boolean flags. ConvertList converts one domain info entry and
' is called once per entry while ConvertItem rebuilds the domain info list. Nested groups are
' filled in place, so the V52 auth setting must already hold them.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.Parameter


Namespace V401tov52.UserAuth

    Public Class CAuthSetting

#Region " Convert "

        ''' <summary>
        ''' Convert an object
        ''' </summary>
        ''' <param name="source">CAuthSetting</param>
        ''' <param name="dest">CAuthSetting</param>
        ''' <returns>CAuthSetting</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem _
        (ByVal source As DataObjectV401.Device.UserAuth.CAuthSetting, _
         ByRef dest As DataObjectV52.Device.UserAuth.CAuthSetting) As DataObjectV52.Device.UserAuth.CAuthSetting

            Dim rtn As DataObjectV52.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0

            ' CConvertDevice passes Nothing, which makes this method create the destination. A
            ' supplied destination is updated in place, and its unmapped fields keep their values.
            If dest Is Nothing Then
                dest = New DataObjectV52.Device.UserAuth.CAuthSetting
            End If

            With dest

                ' Common Mode
                With .CommonMode
                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                ' Auth Mode
                With .AuthMode
                    .AuthType = source.AuthMode.AuthType
                    .IsListOn = source.AuthMode.IsListOn
                    .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                    .IsPublicUser = source.AuthMode.IsPublicUser
                    .IsBoxAdmin = source.AuthMode.IsBoxAdmin

                    With .ServerSetting
                        ' The V401 server type "NdsOverTcpIp" becomes "Nds" for V52; every other
                        ' server type string is copied unchanged.
                        If (source.AuthMode.ServerSetting.ServerType = "NdsOverTcpIp") Then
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

                        ' PaperCut対応
                        .ActiveDirectoryDomainInfoList = New DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
                        ' The V52 list is newly created just above, so any entries already in dest
                        ' are discarded. Source entries are converted in order, so a source list
                        ' of 3 gives a list of 3 with the same Index, Entry and domain values.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next

                        With .FunctionLimit
                            .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                            .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                            .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                            .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                            .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                            .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox
                            .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb

                            .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput

                            ' In the server setting each EnableXxx2 string is "All" when its
                            ' boolean is True and "Off" otherwise. Unlike the public user block
                            ' below, this block never produces "BlackOnly".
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

                    End With

                End With

                ' Track Mode
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                'Public User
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

                    ' The boolean function flags are copied as they are. The V52 string fields
                    ' below are derived from these flags together with the print and send
                    ' permissions set just above.
                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

                        ' IsEnablePrint = True and IsPrint(Color or BW) is True
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrint = True) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnablePrint2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        ' IsEnablePrintSend = True and IsPrint(Color or BW) is True
                        If (source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnablePrintSend2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        ' IsEnableScan = True
                        If (source.PublicUserSetting.FunctionLimit.IsEnableScan = True) Then
                            ' IsSend = color 
                            If (source.PublicUserSetting.ColorSend.IsSend = True) Then
                                .EnableScan2 = "All"
                            Else
                                ' IsSend = bw
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' IsEnableCopy = True and IsPrint(Color or BW) is True
                        If (source.PublicUserSetting.FunctionLimit.IsEnableCopy = True) Then
                            If (source.PublicUserSetting.ColorPrint.IsPrint = True) Then
                                .EnableCopy2 = "All"
                            ElseIf (source.PublicUserSetting.BwPrint.IsPrint = True) Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        ' IsEnableFaxSend = True and IsSend(Color or BW) is True
                        If (source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True) Then
                            If (source.PublicUserSetting.ColorSend.IsSend = True) Then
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
            ' The returned object is the one held in dest, so the caller's variable and the return
            ' value refer to a single instance.
            rtn = dest
            Return rtn
        End Function

#End Region
        ' PaperCut対応
#Region " Add ActiveDirectoryDomainInfoList "

        ''' <summary>
        ''' ActiveDirectoryDomainInfoList
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList(ByVal source As DataObjectV401.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As _
        DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            ' Each call creates a new V52 domain entry and copies only Index, Entry and
            ' ActiveDirectoryDomain; source must not be Nothing.
            Dim _Dest As New DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()

            With _Dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return _Dest

        End Function

#End Region

    End Class

End Namespace
