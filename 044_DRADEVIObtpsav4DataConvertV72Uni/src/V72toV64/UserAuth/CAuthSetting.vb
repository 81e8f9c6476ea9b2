' Converts the V72 user-authentication settings into the V64 structure, mostly by direct copy.
' ConvertItem works through the common mode, the authentication mode with its server settings and
' function limits, the track mode and the public-user settings in turn. It writes into nested
' objects the destination already holds, and calls ConvertList for one Active Directory domain
' entry at a time. A few values are translated rather than copied: the DeviceAndExtServer auth
' type, the UserSelect track type, and the server function limits, which are rebuilt from V72's
' string-valued limits.
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV64
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV64.Common

Namespace V72toV64.UserAuth
Public Class CAuthSetting

#Region " ConvertItem "
  ''' <summary>
  ''' 項目のデータをV64と変换する
  ''' </summary>
  Public Shared Function ConvertItem( _
                                    ByVal source As DataObjectV72.Device.UserAuth.CAuthSetting, _
                                    ByRef dest As DataObjectV64.Device.UserAuth.CAuthSetting, _
                                    ByVal IsNeedTrack As Boolean _
                                    ) As DataObjectV64.Device.UserAuth.CAuthSetting

    Dim i As Integer = 0
    ' dest is ByRef, so a new object created here also reaches the caller's variable. When dest is
    ' given, any values not assigned below are left untouched.
    If dest Is Nothing Then
      dest = New DataObjectV64.Device.UserAuth.CAuthSetting
    End If
    With dest
      ' Nested parts such as CommonMode, AuthMode, ServerSetting and FunctionLimit are written in
      ' place, so they must already be non-Nothing on dest.
      With .CommonMode
        .LimitAction = source.CommonMode.LimitAction
        .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
        .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
      End With
      With .AuthMode
        ' Only DeviceAndExtServer is remapped, to Device. DeviceAndServer and every other value,
        ' Nothing included, are copied unchanged, so the first branch gives the same result as the
        ' last.
        If source.AuthMode.AuthType = "DeviceAndServer" Then
          .AuthType = source.AuthMode.AuthType
        ElseIf source.AuthMode.AuthType = "DeviceAndExtServer" Then
          .AuthType = "Device"  ' DeviceAndExtServer->Device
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
          ' The list is always replaced by a new one, dropping any entries dest already had, then
          ' refilled from the source in the same order; the source list must not be Nothing.
          .ActiveDirectoryDomainInfoList = New DataObjectV64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList()
          For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
            .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
          Next
          With .FunctionLimit
            ' The five values set here for print, scan, print-send, copy and fax-send are
            ' provisional, because the block below overwrites them from the V72 string limits.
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
            .IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload
            .IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload
            ' Inside this With the leading dot refers to the source, so the destination is named
            ' in full. Each string limit becomes a Boolean: exactly "Off" gives False and any
            ' other value gives True. For example, "BlackOnly" gives True, and Nothing also gives
            ' True because VB string comparison treats Nothing as an empty string.
            With source.AuthMode.ServerSetting.FunctionLimit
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
      With .TrackMode
        .TrackType = source.TrackMode.TrackType
        ' UserSelect is not carried over as is; IsNeedTrack resolves it. A source of "UserSelect"
        ' becomes "OnWithUserAuthentication" when IsNeedTrack is True and "None" otherwise, and
        ' other track types pass through unchanged.
        If .TrackType = "UserSelect" Then
          If IsNeedTrack Then
            .TrackType = "OnWithUserAuthentication"
          Else
            .TrackType = "None"
          End If
        End If
      End With
      With .PublicUserSetting
        .AuthNo = source.PublicUserSetting.AuthNo
        .UserType = source.PublicUserSetting.UserType
        .Address = source.PublicUserSetting.Address
        .UserName = source.PublicUserSetting.UserName
        .OverWritePassword = source.PublicUserSetting.OverWritePassword
        ' The public user's password is assigned directly, next to the OverWritePassword flag that
        ' travels with it.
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
        ' Only IsSend is taken from the colour send setting.
        .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend
        ' Unlike the server-setting limits above, these are assigned directly, with no conversion
        ' from "Off" to Boolean.
        With .FunctionLimit
          ' All limits come from the public user's own function limit.
          .EnablePrint = source.PublicUserSetting.FunctionLimit.EnablePrint
          .EnableScan = source.PublicUserSetting.FunctionLimit.EnableScan
          .EnablePrintSend = source.PublicUserSetting.FunctionLimit.EnablePrintSend
          .EnableCopy = source.PublicUserSetting.FunctionLimit.EnableCopy
          .EnableFaxSend = source.PublicUserSetting.FunctionLimit.EnableFaxSend
          .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
          .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
          .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
          .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
          .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
          .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
          .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser
          .IsEnableFileUpload = source.PublicUserSetting.FunctionLimit.IsEnableFileUpload
          .IsEnableFileDownload = source.PublicUserSetting.FunctionLimit.IsEnableFileDownload
        End With
      End With
    End With

    Return dest

  End Function '------------------------->ConvertItem
#End Region


#Region "ConvertList"

  ''' <summary>
  ''' Despite its name, this converts a single domain entry into a new V64 object; ConvertItem calls
  ''' it once per list element.
  ''' </summary>
  Public Shared Function ConvertList(ByVal source As DataObjectV72.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
    Dim result As New DataObjectV64.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
    result.Index = source.Index
    result.Entry = source.Entry
    result.ActiveDirectoryDomain = source.ActiveDirectoryDomain
    Return result
  End Function

#End Region

End Class
End Namespace
