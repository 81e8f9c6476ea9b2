' Builds V422 user-authentication settings from V5211 ones. ConvertItem copies the common, auth,
' track and public-user sections into a dest that it creates when given Nothing. It then
' recomputes several public-user permissions from the source's string-valued function limits,
' which replace the booleans copied just before them. ConvertList copies one Active Directory
' domain entry into a new object. Neither method keeps state, and ConvertItem needs every source
' section, including PublicUserSetting.FunctionLimit, to be non-null.
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter
Namespace v5211toV422.UserAuth
Public Class CAuthSetting

    ''' <summary>
    '''  Getメソッド
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <param name="IsNeedTrack">Trackを使うか？</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CAuthSetting, _
                              ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CAuthSetting, _
                              ByVal IsNeedTrack As Boolean) _
                              As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CAuthSetting
        Dim i As Integer

        ' dest is ByRef: Nothing is replaced by a new object that is stored back to the caller,
        ' and an existing object is overwritten in place.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.CAuthSetting
        End If
        With dest
            ' CommonMode
            With .CommonMode
                .LimitAction = source.CommonMode.LimitAction
                .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
                .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
            End With
            '2011.07.01 Start
            ' AuthMode
            With .AuthMode
                .AuthType = source.AuthMode.AuthType
                .IsListOn = source.AuthMode.IsListOn
                .AssignedAuthUser = source.AuthMode.AssignedAuthUser
                .IsPublicUser = source.AuthMode.IsPublicUser
            End With
            '2011.07.01 End
            ' TrackMode
            With .TrackMode
                .TrackType = source.TrackMode.TrackType
                ' Only the UserSelect value is rewritten. For example, IsNeedTrack True gives
                ' OnWithUserAuthentication and False gives None; any other track type is copied as
                ' is.
                If .TrackType = "UserSelect" Then
                    If IsNeedTrack Then
                        .TrackType = "OnWithUserAuthentication"
                    Else
                        .TrackType = "None"
                    End If
                End If
            End With

            'PublicUserSetting
            ' PublicUserSetting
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
                With .ColorSend
                    .IsSend = source.PublicUserSetting.ColorSend.IsSend
                End With
                With .FunctionLimit
                    ' These six booleans are copied first, but Print, Scan, Copy and FaxSend are
                    ' overwritten below from the string fields. Only PrintSend and ScanToUsb keep
                    ' the copied value.
                    .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
                    .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
                    '&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&
                    Dim fl As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CFunctionLimit = source.PublicUserSetting.FunctionLimit
                    'Print
                    If fl.EnablePrint2 = "Off" Then
                        ' Only the exact string Off disables the function. Any other value,
                        ' including Nothing or an unrecognised string, enables it, and the same
                        ' rule applies to copy, scan and fax send below.
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrint = False
                    Else
                        dest.PublicUserSetting.FunctionLimit.IsEnablePrint = True
                    End If

                    'Copy
                    If fl.EnableCopy2 = "Off" Then
                        dest.PublicUserSetting.FunctionLimit.IsEnableCopy = False
                    Else
                        dest.PublicUserSetting.FunctionLimit.IsEnableCopy = True
                    End If

                    'Scan
                    If fl.EnableScan2 = "Off" Then
                        dest.PublicUserSetting.FunctionLimit.IsEnableScan = False
                    Else
                        dest.PublicUserSetting.FunctionLimit.IsEnableScan = True
                    End If

                    'FaxSend
                    If fl.EnableFaxSend2 = "Off" Then
                        dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = False
                    Else
                        dest.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True
                    End If

                    'Printの場合のカラー、白黒印刷の可否
                    If fl.EnablePrint2 = "All" OrElse fl.EnableCopy2 = "All" Then
                        ' The color and black-and-white flags sit beside FunctionLimit, so they
                        ' are reached through dest. If either print or copy is All, both are
                        ' allowed; otherwise, if either is BlackOnly, only black-and-white is
                        ' allowed; otherwise neither is. For example, print BlackOnly with copy
                        ' All takes the first branch and allows both.
                        dest.PublicUserSetting.ColorPrint.IsPrint = True
                        dest.PublicUserSetting.BwPrint.IsPrint = True
                    ElseIf fl.EnablePrint2 = "BlackOnly" OrElse fl.EnableCopy2 = "BlackOnly" Then
                        dest.PublicUserSetting.ColorPrint.IsPrint = False
                        dest.PublicUserSetting.BwPrint.IsPrint = True
                    Else
                        dest.PublicUserSetting.ColorPrint.IsPrint = False
                        dest.PublicUserSetting.BwPrint.IsPrint = False
                    End If

                    '20121226 Start
                    If fl.EnableScan2 = "Off" AndAlso fl.EnableFaxSend2 = "Off" Then
                        ' This overwrites the ColorSend value copied earlier. Sending is off only
                        ' when both scan and fax send are Off; for example, scan Off with fax send
                        ' anything else still sets it True.
                        dest.PublicUserSetting.ColorSend.IsSend = False
                    Else
                        dest.PublicUserSetting.ColorSend.IsSend = True
                    End If
                    '20121226 End

                    '&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&&
                End With
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' converts Active Directory domain info
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' Added 2011.06.23 AddUpdateへの対応
    ''' </remarks>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                        As DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' A new object is always returned and the source is only read; a Nothing source throws on
        ' the first field access.
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        With dest
            .Index = source.Index
            .Entry = source.Entry
            .ActiveDirectoryDomain = source.ActiveDirectoryDomain
        End With
        Return dest
    End Function


End Class
End Namespace
