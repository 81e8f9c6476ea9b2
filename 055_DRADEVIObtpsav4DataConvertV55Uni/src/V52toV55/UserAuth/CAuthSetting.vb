' Converts a V52 user-authentication setting into its V55 form. ConvertItem walks the common mode,
' the authentication mode with its server settings, the track mode and the public-user settings.
' It copies most fields directly but rewrites three things: a combined device-and-server auth
' type, five string-based server function limits, and a user-selectable track type. ConvertList
' builds one Active Directory domain entry and is called once per source entry. The IsNeedTrack
' flag from the caller is read only when the track type is "UserSelect".
Imports DataObjectV55 = DRADEVIO.bt.psa.v4.DataObjectV55
Namespace V52toV55.UserAuth
	''' <summary>
	''' 認証設定を変換する
	''' </summary>
	Public Class CAuthSetting
		''' <summary>
		''' クラス情報を変換する
		''' </summary>
		''' <param name="source">変換元</param>
		''' <param name="dest">変換先</param>
		Public Shared Function ConvertItem(ByVal source As DataObjectV52.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV55.Device.UserAuth.CAuthSetting, ByVal IsNeedTrack As Boolean) As DataObjectV55.Device.UserAuth.CAuthSetting
      ' index is the loop counter over the source Active Directory domain list.
      Dim index As Integer = 0
      ' Because dest is ByRef, a Nothing argument is replaced by a new setting that the caller
      ' also receives. Nested objects such as CommonMode, AuthMode, TrackMode and
      ' PublicUserSetting are written through, so they must already exist on dest.
      If dest Is Nothing Then
				dest = New DataObjectV55.Device.UserAuth.CAuthSetting
			End If
			With dest
        With .CommonMode
          .LimitAction = source.CommonMode.LimitAction
          .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn

          .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
        End With
        With .AuthMode
          ' A V52 auth type of "DeviceAndServer" is not carried over, and the V52 default auth
          ' type takes its place. Every other value is copied as it is.
          If (source.AuthMode.AuthType = "DeviceAndServer") Then
            .AuthType = source.AuthMode.DefaultAuthType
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
            ' The domain list is always replaced by a new one, so entries dest held before are
            ' discarded. Source entries are converted one by one through ConvertList, in their
            ' original order.
            .ActiveDirectoryDomainInfoList = New DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
            For index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
              .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(index)))
            Next
            ' The boolean Is* flags are copied first. Five of them are then overwritten by the
            ' string fields below, so those later writes decide the final value.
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
              With source.AuthMode.ServerSetting.FunctionLimit
                ' Only the exact string "Off" disables, and any other value enables. For example,
                ' IsEnablePrint True with EnablePrint2 "Off" ends as False, and IsEnablePrint
                ' False with EnablePrint2 "On" ends as True.
                If .EnablePrint2 = "Off" Then
                  ' The inner With points at the source, so the destination has to be reached
                  ' through dest in full.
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
          ' The source track type is copied first and rewritten only when it equals "UserSelect".
          ' With IsNeedTrack True it becomes "OnWithUserAuthentication"; otherwise it becomes
          ' "None". Any other track type passes through unchanged.
          If (.TrackType = "UserSelect") Then
            If IsNeedTrack = True Then
              .TrackType = "OnWithUserAuthentication"
            Else
              .TrackType = "None"
            End If
          End If
        End With
        ' Public-user fields, including the password and the print limits, are copied unchanged,
        ' and no limit values are checked or clamped.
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
          ' Unlike the server FunctionLimit above, the Enable* values here are copied as they are,
          ' with no "Off" string mapping applied.
          With .FunctionLimit
            ' All limits for the public user come from PublicUserSetting.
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
          End With
        End With

      End With
			' Returns the instance dest refers to after any creation above.
			Return dest
		End Function

    ''' <summary>
    ''' Builds a new V55 domain entry holding the source's Index, Entry and domain name. Index and
    ''' Entry are copied, not renumbered, so each V55 entry keeps the V52 values.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
      Dim Dest As New DataObjectV55.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
      With Dest
        .Index = source.Index
        .Entry = source.Entry
        .ActiveDirectoryDomain = source.ActiveDirectoryDomain
      End With
      Return Dest
    End Function

	End Class
End Namespace
