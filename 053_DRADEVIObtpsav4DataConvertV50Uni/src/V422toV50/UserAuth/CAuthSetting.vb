' Converts the V42.2 user authentication settings into V50 form, copying each section into an
' existing or new destination: common mode, authentication mode with its server setting, track
' mode and public user setting. Most fields are copied one to one, and the Active Directory domain
' list is rebuilt entry by entry through ConvertList. V50 also carries string-valued function
' limits, the members ending in 2, which are derived from the old boolean flags. For the server
' setting these are only "All" or "Off". For the public user they can also be "BlackOnly", chosen
' by the color and black-and-white print flags or by the color send flag. Every derived value is
' read from source, not from the booleans just written to dest.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CEnumDefine.ELimitAction

Namespace V422toV50.UserAuth

    ''' <summary>
    ''' CAuthSetting
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAuthSetting

        ''' <summary>
        ''' Convert CAuthSetting.
        ''' </summary>
        ''' <param name="source">source.</param>
        ''' <param name="dest">dest.</param>
        ''' <returns>dest.</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CAuthSetting, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting _
                                            ) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.CAuthSetting

            ' Index for the domain list loop below.
            Dim i As Integer = 0

            ' Callers may pass Nothing, as the device converter does, to get a new setting;
            ' because dest is ByRef, the caller's variable is set to it as well.
            If dest Is Nothing Then
                dest = New DataObjectV50.Device.UserAuth.CAuthSetting()
            End If

            ' Every section below is written into sub-objects that dest already holds, and none of
            ' them is replaced except the domain list.
            With dest
                '=========================================================================================================
                'CommonMode
                '=========================================================================================================
                With .CommonMode

                    .LimitAction = source.CommonMode.LimitAction
                    .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                    .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
                End With

                '=========================================================================================================
                'AuthMode
                '=========================================================================================================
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

                        ' A fresh list is assigned before it is filled, so converting into an
                        ' existing dest replaces its domains instead of appending duplicates.
                        .ActiveDirectoryDomainInfoList = New DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

                        ' A Count of 0 gives 0 To -1, so no entries are added and the list stays
                        ' empty; entries keep their source order.
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
                        Next i

                        '20111102 for gf502 add start -------------------------------------------
                        With .FunctionLimit
                            ' The boolean limits are copied first. Only copy, scan, print send,
                            ' fax send and print then get a string form; the other flags exist
                            ' only as booleans.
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
                            ' The server setting has no color information here, so each string is
                            ' "All" when its flag is True and "Off" otherwise; for example,
                            ' IsEnableCopy False gives EnableCopy2 "Off".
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

                            ' Each string depends on one source flag only, so the order of these
                            ' derivations does not change the result.
                            If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
                                .EnablePrint2 = "All"
                            Else
                                .EnablePrint2 = "Off"
                            End If
                        End With
                        '20111102 for gf502 add end   -------------------------------------------


                    End With
                End With

                '=========================================================================================================
                'TrackMode
                '=========================================================================================================
                With .TrackMode

                    ' Only the track type is carried over for track mode.
                    .TrackType = source.TrackMode.TrackType

                End With

                '=========================================================================================================
                'PublicUserSetting
                '=========================================================================================================
                With .PublicUserSetting
                    '---------------------------------------------------------------------------------------------------------------------
                    'Set Common Parameter
                    '---------------------------------------------------------------------------------------------------------------------
                    .AuthNo = source.PublicUserSetting.AuthNo
                    ' The identity, password and track fields of the public user are copied
                    ' unchanged, and OverWritePassword is copied alongside Password.
                    .UserType = source.PublicUserSetting.UserType
                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName
                    .OverWritePassword = source.PublicUserSetting.OverWritePassword
                    .Password = source.PublicUserSetting.Password
                    .TargetTrackType = source.PublicUserSetting.TargetTrackType
                    .TrackID = source.PublicUserSetting.TrackID
                    .TrackName = source.PublicUserSetting.TrackName
                    .IconID = source.PublicUserSetting.IconID

                    ' The counter limits keep both the limit value and its on/off switch, and the
                    ' limit value is copied even when IsLimitOn is False.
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

                    ' The same twelve boolean limits as in the server setting are copied here, and
                    ' five string limits are then derived from the user's color rights.
                    With .FunctionLimit
                        .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
                        .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
                        .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser

                        'IsEnablePrint by ColorPrint.IsPrint and BwPrint.IsPrint
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                            ' Color permission takes priority. With print enabled,
                            ' ColorPrint.IsPrint True gives "All" whatever BwPrint says, while
                            ' ColorPrint False with BwPrint True gives "BlackOnly". If both are
                            ' False, no branch runs and EnablePrint2 keeps the value dest already
                            ' had.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        'IsEnablePrintSend by ColorPrint.IsPrint and BwPrint.IsPrint
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                            ' Print send follows the same rule as print, including leaving
                            ' EnablePrintSend2 untouched when neither color nor black-and-white
                            ' printing is allowed.
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If

                        'IsEnableScan by ColorSend.IsSend
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                            ' Scan depends only on ColorSend.IsSend, so an enabled scan always
                            ' gets a value: IsSend False yields "BlackOnly" even when
                            ' BwPrint.IsPrint is False.
                            If source.PublicUserSetting.ColorSend.IsSend = True Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        'IsEnableCopy by ColorPrint.IsPrint and BwPrint.IsPrint
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                            ' Copy uses the print flags, not the send flag; for example,
                            ' IsEnableCopy True with ColorPrint False and BwPrint True gives
                            ' "BlackOnly".
                            If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        'IsEnableFaxSend by ColorSend.IsSend
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                            ' Fax send mirrors scan and uses ColorSend.IsSend to choose between
                            ' "All" and "BlackOnly".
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

            ' The returned instance is the same one the caller's dest variable now refers to.
            Return dest
        End Function


        ''' <summary>
        ''' Convert CActiveDirectoryDomainInfo.
        ''' </summary>
        ''' <param name="source">source.</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            ' A new V50 entry is created for each source entry, so the two lists share no objects;
            ' Index, Entry and the domain name are copied unchanged.
            Dim item As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            With item
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return item
        End Function

    End Class
End Namespace
