' Converts user-authentication settings from the V515s model into V611. ConvertItem copies the
' common mode, the authentication mode with its server settings, the track mode and the
' public-user settings field by field into a supplied or new V611 object. It calls ConvertList
' once for each Active Directory domain entry. Beyond plain copies, it derives the V611 string
' permissions such as EnablePrint2 from V515s booleans. Server function limits become the two
' states "All" and "Off". Public-user limits become "All", "BlackOnly" or "Off" by combining each
' function flag with the color and black-and-white print flags or the color-send flag.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.UserAuth.Parameter


Namespace V515stoV611.UserAuth
Public Class CAuthSetting

#Region "Convert"
    ''' <summary>
    ''' dest is ByRef. A Nothing dest is replaced by a new object that the caller also sees. An
    ''' existing dest is updated in place, so any member not assigned below keeps its previous
    ''' value. The source and its sub-objects are read without Nothing checks.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV515s.Device.UserAuth.CAuthSetting, _
                                  ByRef dest As DataObjectV611.Device.UserAuth.CAuthSetting) As DataObjectV611.Device.UserAuth.CAuthSetting
        Dim intIndex As Integer = 0
        'DataObject
        If dest Is Nothing Then
            dest = New DataObjectV611.Device.UserAuth.CAuthSetting
        End If
        With dest
            'メンバのコピー --------------------------------------------------------------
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

                    ' The domain list is always replaced by a new list, so entries already in dest
                    ' are dropped. Source entries are converted one by one in index order, and an
                    ' empty source list yields an empty list.
                    .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList
                    For intIndex = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(intIndex)))
                    Next

                    ' Each server-side string permission is derived from its own boolean alone, so
                    ' it has two states: True gives "All" and False gives "Off". For example,
                    ' IsEnableCopy = False gives EnableCopy2 = "Off". EnablePrintSend2 follows
                    ' IsEnablePrintSend, and EnablePrint2 follows IsEnablePrint.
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
                        'EnableCopy 
                        'IsEnableCopy 
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        'EnableScan
                        'IsEnableScan
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "Off"
                        End If
                        'EnablePrint
                        'IsEnablePrintSend 
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        'IsEnableFaxSend 
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                        'IsEnablePrint
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
                            ' all   以上が確定
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "Off"
                        End If
                    End With
                End With
            End With

            ' TrackType is the only member copied from the track mode.
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
            End With

            ' Identity, track assignment, icon, OverWritePassword and the stored password are
            ' copied exactly as held in the V515s object.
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
                ' Limits are copied per counter. The total-print counter has only Limit and
                ' IsLimitOn. The black-and-white and color counters also carry IsPrint, which the
                ' derived print, print-send and copy permissions read below.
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
                ' ColorSend.IsSend is the only flag that chooses between "All" and "BlackOnly" for
                ' the scan and fax-send permissions further down.
                With .ColorSend
                    'V5.0 Send     同一フラグ
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With
                ' The boolean flags are copied as they are. Then each string permission is derived
                ' by a three-level rule. A disallowed function gives "Off" regardless of the color
                ' flags. An allowed function gives "All" when the color flag is set; otherwise the
                ' print-based permissions fall back to "BlackOnly" when BwPrint.IsPrint is set.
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
                    'EnablePrint
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                        ' Example: IsEnablePrint True, ColorPrint.IsPrint False and
                        ' BwPrint.IsPrint True give EnablePrint2 = "BlackOnly". ColorPrint.IsPrint
                        ' True gives "All" whatever BwPrint says.
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            ' all   以上が確定
                            .EnablePrint2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            ' black のみ以上が確定
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        ' off   以上が確定
                        .EnablePrint2 = "Off"
                    End If
                    'EnablePrintSend
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                        ' Print-send is decided by the same ColorPrint and BwPrint test as print,
                        ' not by ColorSend.
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            ' all   以上が確定
                            .EnablePrintSend2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            ' black のみ以上が確定
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        ' off   以上が確定
                        .EnablePrintSend2 = "Off"
                    End If
                    'EnableScan
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                        ' Once scan is allowed there are only two outcomes: IsSend True gives
                        ' "All", and anything else gives "BlackOnly". So IsEnableScan True with
                        ' IsSend False gives "BlackOnly" even when BwPrint.IsPrint is False.
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            ' all   以上が確定
                            .EnableScan2 = "All"
                        Else
                            ' black のみ以上が確定
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        ' off   以上が確定
                        .EnableScan2 = "Off"
                    End If
                    'EnableCopy
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                        ' Copy follows the print rule and reads the print flags, not ColorSend.
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            ' all   以上が確定
                            .EnableCopy2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            ' black のみ以上が確定
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        ' off   以上が確定
                        .EnableCopy2 = "Off"
                    End If
                    'EnableFaxSend
                    If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                        ' Fax send follows the scan rule. Allowed with ColorSend.IsSend gives
                        ' "All", allowed without it gives "BlackOnly", and disallowed gives "Off".
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            ' all   以上が確定
                            .EnableFaxSend2 = "All"
                        Else
                            ' black のみ以上が確定
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        ' off   以上が確定
                        .EnableFaxSend2 = "Off"
                    End If
                End With
            End With
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Builds a new V611 domain entry from one V515s entry by copying Index, Entry and the domain
    ''' name. ConvertItem calls it once per element, so both the list order and the stored Index
    ''' values carry over unchanged.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV515s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim iRet As New DataObjectV611.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        With iRet
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return iRet
    End Function

#End Region

End Class
End Namespace
