' Converts V67 user-authentication settings into a V66 AuthSetting, filling either a given object
' or a new one. ConvertItem copies the common, auth-mode, server, track and public-user settings
' in that order and remaps three kinds of value along the way. Those are the DeviceAndExtServer
' auth type, the string-valued print, copy, scan and fax limits, and the UserSelect track type,
' which IsNeedTrack resolves. ConvertList makes a new V66 copy of one Active Directory domain
' entry and is called once for each entry in the source list.
Imports DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V67toV66.Common

Namespace V67toV66.UserAuth
  Public Class CAuthSetting

    Public Shared Function ConvertItem(ByVal source As DataObjectV67.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV66.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV66.Device.UserAuth.CAuthSetting
      ' indexCount is the loop counter used below; VB names are case-insensitive, so IndexCount in
      ' the For statement is this same variable.
      Dim indexCount As Integer = 0

      ' Because dest is ByRef, passing Nothing gives the caller the new object both through the
      ' argument and as the return value.
      If dest Is Nothing Then
        dest = New DataObjectV66.Device.UserAuth.CAuthSetting
      End If

      With dest

        With .CommonMode
          .LimitAction = source.CommonMode.LimitAction
          .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
          .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
        End With

        With .AuthMode
          ' Example: "DeviceAndExtServer" becomes "Device", while "DeviceAndServer" and every
          ' other value are copied unchanged.
          If source.AuthMode.AuthType = "DeviceAndServer" Then
            .AuthType = source.AuthMode.AuthType
          ElseIf (source.AuthMode.AuthType = "DeviceAndExtServer") Then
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
            ' The domain list is replaced with a new one, so any entries already in dest are
            ' discarded. An empty source list leaves the new list empty, and each element gets its
            ' own copy from ConvertList.
            .ActiveDirectoryDomainInfoList = New DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
            For IndexCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
              .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(IndexCount)))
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
              .IsEnableFileUpload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileUpload
              .IsEnableFileDownload = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFileDownload


              ' These five flags overwrite the Boolean values copied just above, using the string
              ' fields whose names end in 2. Only the exact text "Off" gives False; anything else,
              ' including an empty string or Nothing, gives True. The box, USB, browser and
              ' remaining flags keep their copied values.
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
          ' The check reads the value just copied, so only a source type of "UserSelect" is
          ' rewritten: it becomes "OnWithUserAuthentication" when IsNeedTrack is True and "None"
          ' otherwise.
          If .TrackType = "UserSelect" Then
            If IsNeedTrack Then
              .TrackType = "OnWithUserAuthentication"
            Else
              .TrackType = "None"
            End If
          End If
        End With

        ' Public-user settings are copied one to one, with no remapping.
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

          ' Unlike the server-side limits above, these limits are copied as they are, with no
          ' "Off" check.
          With .FunctionLimit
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
    End Function

    ''' <summary>
    ''' Builds a separate V66 entry holding the Index, Entry and domain name copied from the source
    ''' entry.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
      Dim dest As New DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

      With dest
        .Index = source.Index
        .Entry = source.Entry
        .ActiveDirectoryDomain = source.ActiveDirectoryDomain
      End With

      Return dest
    End Function

  End Class
End Namespace
