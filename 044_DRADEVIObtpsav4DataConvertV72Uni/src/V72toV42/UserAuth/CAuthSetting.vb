' Converts the V72 user authentication settings into the V42 form. It copies, in this order, the
' common mode, the authentication mode with its server settings, the track mode and the public
' user setting. Most fields are copied unchanged. The exceptions are the authentication type,
' which is narrowed to types V42 uses, and the "UserSelect" track type, which is resolved by the
' caller's IsNeedTrack flag. The V72 three-state function limits ("All", "BlackOnly", "Off") are
' collapsed into V42 booleans, and for the public user also into its print and colour send
' switches. ConvertList copies each Active Directory domain entry.
Option Strict Off
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter

Namespace V72toV42.UserAuth
    Public Class CAuthSetting
#Region "Public Function"

#Region "Convert Auth Setting"
        ''' <summary>
        ''' A dest that is given is reused, and its nested objects are filled in place; when it is
        ''' Nothing, a new one is created and, being ByRef, also handed back to the caller's
        ''' variable. The return value is that same instance. The counter i is used only by the
        ''' domain list loop.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CAuthSetting
            Dim i As Integer = 0
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CAuthSetting()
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
                    ' A device-and-server type is replaced by the source's DefaultAuthType, and
                    ' device-and-external-server becomes plain "Device" whatever DefaultAuthType
                    ' holds. Any other value, such as "Device" itself, is copied as is.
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
                        ' The domain list is always replaced by a new one, so entries already on a
                        ' reused dest are dropped, and an empty source list leaves it empty.
                        ' Entries are copied one by one in source order.
                        .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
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
                            .EnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.EnableAddressManualInput
                            .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                            .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                            .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                            .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser

                            ' These checks must run after the plain boolean copies above, because
                            ' they overwrite IsEnablePrint, IsEnablePrintSend, IsEnableCopy,
                            ' IsEnableScan and IsEnableFaxSend. For these five flags, the V72
                            ' three-state value decides the result, not the V72 boolean. Only
                            ' exactly "Off" gives False; "All" and "BlackOnly" both give True.
                            ' Inside this With, the leading dot refers to the source, so the
                            ' destination has to be named in full.
                            With source.AuthMode.ServerSetting.FunctionLimit
                                ' ver5.0以降の設定(All or Black Only or Off)からver4.2以前相当の設定(true or false)へ変換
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

                ' Track Mode
                With .TrackMode
                    .TrackType = source.TrackMode.TrackType
                    ' Strictモードをオフにする
                    If .TrackType = "UserSelect" Then
                        ' Only "UserSelect" is rewritten: with IsNeedTrack True it becomes
                        ' "OnWithUserAuthentication", otherwise "None". Every other track type
                        ' stays as copied from the source.
                        If IsNeedTrack Then
                            .TrackType = "OnWithUserAuthentication"
                        Else
                            .TrackType = "None"
                        End If
                    End If
                End With

                ' Public User
                With .PublicUserSetting
                    ' Public user fields, including the password and track identifiers, are copied
                    ' without change. Several of the print and send switches copied in this block
                    ' are overwritten by the three-state conversion further down.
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

                    ' This copy is always replaced by the ColorSend rule at the end of the block.
                    .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend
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

                        ' This applies the same five-flag override as for the server function
                        ' limit, then derives two settings that exist only for the public user.
                        ' The print kind comes from print, print-send and copy, and colour send
                        ' comes from scan and fax send. Every branch below assigns
                        ' BwPrint.IsPrint, ColorPrint.IsPrint and ColorSend.IsSend, so the values
                        ' copied earlier for them never survive.
                        With source.PublicUserSetting.FunctionLimit
                            ' ver5.0以降の設定(All or Black Only or Off)からver4.2以前相当の設定(true or false)へ変換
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
                            ' Printの設定(All or Black Only or Off)からver4.2以前相当の設定(BW Print or Color Print)へ変換
                            If .EnablePrint2 = "All" OrElse .EnablePrintSend2 = "All" OrElse .EnableCopy2 = "All" Then
                                ' If any one of print, print-send or copy is "All", both colour
                                ' and black-and-white printing are allowed, even when the others
                                ' are "Off". For example, EnablePrint2 "BlackOnly" with
                                ' EnableCopy2 "All" lands here and gives True and True.
                                dest.PublicUserSetting.ColorPrint.IsPrint = True
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            ElseIf .EnablePrint2 = "BlackOnly" OrElse .EnablePrintSend2 = "BlackOnly" OrElse .EnableCopy2 = "BlackOnly" Then
                                ' No "All" among the three but at least one "BlackOnly" gives
                                ' black-and-white only. For example, print "Off", print-send
                                ' "BlackOnly" and copy "Off" gives colour False and
                                ' black-and-white True.
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = True
                            Else
                                ' When none of the three is "All" or "BlackOnly", for example all
                                ' "Off", both kinds of printing are switched off.
                                dest.PublicUserSetting.ColorPrint.IsPrint = False
                                dest.PublicUserSetting.BwPrint.IsPrint = False
                            End If
                            ' Sendの設定(All or Black Only or Off)からver4.2以前相当の(ColorSend)へ変換
                            If .EnableScan2 = "Off" AndAlso .EnableFaxSend2 = "Off" Then
                                ' Colour send is off only when scan and fax send are both "Off".
                                ' For example, EnableScan2 "BlackOnly" with EnableFaxSend2 "Off"
                                ' takes the else branch and gives True.
                                dest.PublicUserSetting.ColorSend.IsSend = False
                            Else
                                dest.PublicUserSetting.ColorSend.IsSend = True
                            End If
                        End With
                    End With
                End With
            End With

            ConvertItem = dest
            Exit Function
        End Function
#End Region

#Region "Convert List"
        ''' <summary>
        ''' Creates a new V42 domain entry carrying the same Index, Entry and domain name; no other
        ''' field is set on it.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
            With dest
                .Index = source.Index
                .Entry = source.Entry
                .ActiveDirectoryDomain = source.ActiveDirectoryDomain
            End With

            Return dest
        End Function
#End Region

#End Region
    End Class
End Namespace
