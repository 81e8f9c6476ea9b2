' Converts the V512s user authentication setting into the V613 model. It copies the common mode,
' the authentication mode with its server settings, the track mode and the public user setting
' field by field. It also derives the V613 string-valued function limits, such as EnablePrint2 and
' EnableCopy2, from boolean flags. At server level each of these is "All" or "Off". For the public
' user, print-type limits also consult colour and black-and-white print permission, and send-type
' limits consult colour send. ConvertList converts one Active Directory domain entry and is called
' once per source entry while the domain list is rebuilt.
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.UserAuth.Parameter

Namespace V512stoV613.UserAuth
    ''' <summary>
    ''' Setting
    ''' </summary>
    Public Class CAuthSetting

        ''' <summary>
        ''' When dest is Nothing a new object is created and handed back through the ByRef
        ''' parameter. Otherwise dest is updated in place, and members not written below keep their
        ''' values. The nested sub-objects such as CommonMode and ServerSetting are not created
        ''' here, only written into.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV512s.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV613.Device.UserAuth.CAuthSetting) As DataObjectV613.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0
            If dest Is Nothing Then
                dest = New DataObjectV613.Device.UserAuth.CAuthSetting
            End If
            With dest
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
                        .ServerType = source.AuthMode.ServerSetting.ServerType
                        .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
                        .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
                        .NdsTree = source.AuthMode.ServerSetting.NdsTree
                        .NdsContext = source.AuthMode.ServerSetting.NdsContext

                        .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword

                        .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                        ' The domain list is replaced with a new empty list before filling.
                        ' Entries already present in a reused dest are therefore discarded, not
                        ' merged.
                        .ActiveDirectoryDomainInfoList = New DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                        For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                            ' Each source entry is converted separately, so the V613 list keeps
                            ' the source order and count.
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

                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice

                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint

                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead

                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser

                            ' At server level each string limit mirrors one boolean only: "All"
                            ' when the source flag is True, "Off" when it is False. "BlackOnly" is
                            ' never produced here.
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

                    End With

                End With

                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                End With

                With .PublicUserSetting
                    .AuthNo = source.PublicUserSetting.AuthNo
                    .UserType = source.PublicUserSetting.UserType

                    .Address = source.PublicUserSetting.Address
                    .UserName = source.PublicUserSetting.UserName

                    .OverWritePassword = source.PublicUserSetting.OverWritePassword

                    ' The public user's password and overwrite flag are copied unchanged.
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
                    ' ColorSend.IsSend is copied and is also what decides "All" versus "BlackOnly"
                    ' for the scan and fax limits below.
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

                        .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice

                        .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint

                        .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead

                        .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser

                        ' Print設定
                        ' Print and ColorPrintがONならAll
                        ' PrintだけがonならBlackOnly
                        ' それ以過去以外はOff
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                            ' Colour permission is checked first. For example, IsEnablePrint True,
                            ' ColorPrint.IsPrint False and BwPrint.IsPrint True gives "BlackOnly".
                            ' When print is enabled but neither print permission is set,
                            ' EnablePrint2 is not assigned and keeps its prior value.
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrint2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrint2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrint2 = "Off"
                        End If

                        ' PrintSend設定
                        ' Print and ColorPrintがONならAll
                        ' PrintだけがonならBlackOnly
                        ' それ以過去以外はOff
                        If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                            ' Follows the same three-way rule as print, using the same ColorPrint
                            ' and BwPrint permissions. EnablePrintSend2 likewise stays untouched
                            ' when neither permission is set.
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnablePrintSend2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnablePrintSend2 = "BlackOnly"
                            End If
                        Else
                            .EnablePrintSend2 = "Off"
                        End If


                        ' Send設定
                        ' ColorSendがOnならAll
                        ' offならblackonly
                        If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                            ' Has only two outcomes when scan is enabled: "All" when colour send
                            ' is on, otherwise "BlackOnly". So EnableScan2 is always assigned.
                            If source.PublicUserSetting.ColorSend.IsSend Then
                                .EnableScan2 = "All"
                            Else
                                .EnableScan2 = "BlackOnly"
                            End If
                        Else
                            .EnableScan2 = "Off"
                        End If

                        ' Copy設定
                        ' Print and ColorPrintがONならAll
                        ' PrintだけがonならBlackOnly
                        ' それ以過去以外はOff
                        If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                            ' Copy reuses the print permissions. With ColorPrint.IsPrint True it
                            ' is "All" even if BwPrint.IsPrint is False.
                            If source.PublicUserSetting.ColorPrint.IsPrint Then
                                .EnableCopy2 = "All"
                            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                                .EnableCopy2 = "BlackOnly"
                            End If
                        Else
                            .EnableCopy2 = "Off"
                        End If

                        ' FaxSend設定
                        ' ColorSendがOnならAll
                        ' offならblackonly
                        If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then

                            ' Fax send reuses the colour-send rule from scan, so it is always
                            ' assigned one of "All", "BlackOnly" or "Off".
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
            Return dest
        End Function

#Region "Server"

        ''' <summary>
        ''' Converts a single domain entry, not a list, by building a new V613 entry from its Index,
        ''' Entry and ActiveDirectoryDomain values.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                           ) As DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

            Return New DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo With {.Index = source.Index, _
                                                                                               .Entry = source.Entry, _
                                                                                               .ActiveDirectoryDomain = source.ActiveDirectoryDomain}
        End Function
#End Region

    End Class
End Namespace
