' Converts a V61 user authentication setting into V612. ConvertItem fills or creates dest, copying
' common mode, auth mode with its server settings and function limits, track mode and the public
' user setting, and uses ConvertList for each Active Directory domain entry. Two values are
' translated rather than copied: a "DeviceAndServer" auth type becomes the source's default auth
' type, and a "UserSelect" track type is resolved by IsNeedTrack. Five server function-limit
' booleans are first copied and then overwritten from their string counterparts. Nested objects
' are written in place, so dest's constructor must supply them.
Imports V61 = DRADEVIO.bt.psa.v4.DataObjectV61
Imports V612 = DRADEVIO.bt.psa.v4.DataObjectV612

Namespace V61toV612.UserAuth
  Public Class CAuthSetting
    Public Shared Function ConvertItem(ByVal source As V61.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As V612.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As V612.Device.UserAuth.CAuthSetting
      ' Loop index for the Active Directory domain list.
      Dim _index As Integer = 0
      If IsNothing(dest) Then
        dest = New V612.Device.UserAuth.CAuthSetting
      End If

      With dest
        'CommonMode
        With .CommonMode
          .LimitAction = source.CommonMode.LimitAction
          .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
          .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
        End With

        'AuthMode
        With .AuthMode
          ' A source type of "DeviceAndServer" is not carried over; dest takes the source's
          ' DefaultAuthType instead, and any other type is copied as is.
          If source.AuthMode.AuthType = "DeviceAndServer" Then
            .AuthType = source.AuthMode.DefaultAuthType
          Else
            .AuthType = source.AuthMode.AuthType
          End If

          .IsListOn = source.AuthMode.IsListOn
          .AssignedAuthUser = source.AuthMode.AssignedAuthUser
          .IsPublicUser = source.AuthMode.IsPublicUser
          .IsBoxAdmin = source.AuthMode.IsBoxAdmin
          'SMB(NTLM)/Active Directory/Kerberos(Windows domain)
          With .ServerSetting
            .ServerType = source.AuthMode.ServerSetting.ServerType
            .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
            .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
            .NdsTree = source.AuthMode.ServerSetting.NdsTree
            .NdsContext = source.AuthMode.ServerSetting.NdsContext
            .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
            .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

            ' The list is replaced on each call, so entries already in dest are discarded; each
            ' source entry is converted by ConvertList in order.
            .ActiveDirectoryDomainInfoList = New V612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
            For _index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
              .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(_index)))
            Next

            'Functional Retractions
            With .FunctionLimit
              ' These Boolean copies are provisional for print, scan, print-send, copy and fax
              ' send, which the block below overwrites.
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

              ' Only the exact string "Off" gives False; any other value, including Nothing, gives
              ' True. For example, IsEnableCopy False with EnableCopy2 "On" ends as True, so the
              ' string field wins over the Boolean copied above.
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

        'TrackMode
        With .TrackMode
          ' TrackType is copied first so the check below sees the source value.
          .TrackType = source.TrackMode.TrackType

          ' Example: source "UserSelect" with IsNeedTrack True becomes "OnWithUserAuthentication",
          ' and with False becomes "None"; other track types pass through unchanged.
          If .TrackType = "UserSelect" Then
            If IsNeedTrack Then
              .TrackType = "OnWithUserAuthentication"
            Else
              .TrackType = "None"
            End If
          End If
        End With

        'PublicUserSetting
        dest.PublicUserSetting.AuthNo = source.PublicUserSetting.AuthNo
        ' Public user fields, including Password and OverWritePassword, are copied unchanged.
        dest.PublicUserSetting.UserType = source.PublicUserSetting.UserType
        dest.PublicUserSetting.Address = source.PublicUserSetting.Address
        dest.PublicUserSetting.UserName = source.PublicUserSetting.UserName
        dest.PublicUserSetting.OverWritePassword = source.PublicUserSetting.OverWritePassword
        dest.PublicUserSetting.Password = source.PublicUserSetting.Password
        dest.PublicUserSetting.TargetTrackType = source.PublicUserSetting.TargetTrackType
        dest.PublicUserSetting.TrackID = source.PublicUserSetting.TrackID
        dest.PublicUserSetting.TrackName = source.PublicUserSetting.TrackName
        dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID
        ' The print limit and send sub-objects are filled in place on dest's existing objects.
        With dest.PublicUserSetting.TotalPrint
          .Limit = source.PublicUserSetting.TotalPrint.Limit
          .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
        End With

        With dest.PublicUserSetting.BwPrint
          .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
          .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
          .Limit = source.PublicUserSetting.BwPrint.Limit
        End With

        With dest.PublicUserSetting.ColorPrint
          .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
          .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
          .Limit = source.PublicUserSetting.ColorPrint.Limit
        End With

        With dest.PublicUserSetting.ColorSend
          .IsSend = source.PublicUserSetting.ColorSend.IsSend
        End With

        ' Unlike the server function limit, the public user's Enable values are copied directly,
        ' with no "Off" translation.
        With dest.PublicUserSetting.FunctionLimit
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
      Return dest
    End Function

    ''' <summary>
    ''' Converts a single domain entry into a new V612 object despite its name; the caller adds each
    ''' result to the list.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As V61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As V612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
      Dim _list As New V612.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
      With _list
        .Index = source.Index
        .Entry = source.Entry
        .ActiveDirectoryDomain = source.ActiveDirectoryDomain
      End With
      Return _list
    End Function
  End Class
End Namespace
