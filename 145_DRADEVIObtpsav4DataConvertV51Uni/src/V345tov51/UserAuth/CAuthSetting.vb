' Converts a V345 user-authentication setting into the V51 form. ConvertItem walks the source tree
' section by section: common mode, authentication mode with its server settings, track mode and
' the public user. It copies each value unchanged and calls ConvertList once per Active Directory
' domain entry. V51 also carries string-valued permissions, the fields ending in 2, which
' ConvertItem derives from the V345 booleans. Server limits use only All and Off, while the public
' user can also get BlackOnly depending on its print and colour send flags.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth


Namespace V345tov51.UserAuth
Public Class CAuthSetting
    ''' <summary>
    ''' Fills dest in place when it is given, creates it only when it is Nothing, and returns that
    ''' same object. source and every sub-object read here must be non-Nothing. dest's nested
    ''' sections are written into rather than replaced, so the code relies on them already existing.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.UserAuth.CAuthSetting, _
                                          ByRef dest As DataObjectV51.Device.UserAuth.CAuthSetting) As DataObjectV51.Device.UserAuth.CAuthSetting
        ' Loop counter for the domain list copy below.
        Dim count As Integer = 0
        If dest Is Nothing Then dest = New DataObjectV51.Device.UserAuth.CAuthSetting()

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
                    ' The domain list is always replaced by a new one, so entries dest already
                    ' held are discarded. The copies keep source order; for example, two source
                    ' domains become items 0 and 1.
                    .ActiveDirectoryDomainInfoList = New DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
                    For count = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                        .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(count)))
                    Next
                    With .FunctionLimit
                        .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint
                        .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan
                        .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend
                        .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy
                        .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend
                        .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox

                        ' Server-side limits carry no colour information, so each string
                        ' permission is just its boolean turned into All when True and Off when
                        ' False. IsEnableBox gets no string counterpart.
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                        End If
                        ' scan enable
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "Off"
                        End If
                        ' printsend enable
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend = True Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "Off"
                        End If
                        ' send file enable
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "Off"
                        End If
                        ' print enable
                        If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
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
                ' The public user's password and overwrite flag are copied verbatim, with no
                ' re-encoding.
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

                With .FunctionLimit
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox

                    ' print enable
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                        ' Enabled print becomes All when ColorPrint.IsPrint is True, otherwise
                        ' BlackOnly when BwPrint.IsPrint is True. When print is enabled but
                        ' neither IsPrint flag is True, EnablePrint2 is not assigned and keeps
                        ' whatever dest already held.
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrint2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    ' printsend enable
                    If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                        ' Print-send follows the same rule as print, keyed on the print flags
                        ' rather than ColorSend. Like print, it stays unassigned when neither
                        ' print flag is True.
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnablePrintSend2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    ' scan enable
                    If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                        ' color send
                        If source.PublicUserSetting.ColorSend.IsSend = True Then
                            ' Scan is keyed on ColorSend.IsSend instead: an enabled scan is All
                            ' with colour send and BlackOnly without, so unlike print it always
                            ' receives a value.
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    ' copy enable
                    If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                        ' Copy uses the print flags. For example, IsEnableCopy True,
                        ' ColorPrint.IsPrint False and BwPrint.IsPrint True give BlackOnly, while
                        ' both IsPrint flags False leave EnableCopy2 untouched.
                        If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                            .EnableCopy2 = "All"
                        ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If
                    ' Fax send mirrors scan, keyed on ColorSend.IsSend, and always ends as All,
                    ' BlackOnly or Off.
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

        Return dest
    End Function
    ''' <summary>
    ''' Converts one domain entry into a new V51 object, copying its Index, Entry and
    ''' ActiveDirectoryDomain values unchanged.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        Dim dest As New DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With

        Return dest
    End Function
End Class
End Namespace
