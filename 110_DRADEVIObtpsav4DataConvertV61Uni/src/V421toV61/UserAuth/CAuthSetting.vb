' Converts the V421 user-authentication settings into the V61 form; CConvertDevice calls it with
' dest set to Nothing. ConvertItem walks the source's common mode, authentication mode with its
' server settings, track mode and public-user settings, copying each field and rebuilding the
' Active Directory domain list through ConvertList one entry at a time. It also derives the V61
' string-valued function limits, the fields ending in 2, from the V421 boolean flags. These take
' two values for the server settings and three for the public user.
Imports DRADEVIO.bt.psa.v4.DataObjectV61
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter

Namespace V421toV61.UserAuth
  Public Class CAuthSetting

#Region "全体"
    ''' <summary>
    ''' DataObjectバージョン4.2.1用からダウンロード用へ変換。
    ''' </summary>
    ''' <param name="source">変換する情報[DataObjectV421]</param>
    ''' <param name="dest">詰め変えるダウンロード用の情報[DataObjectV61]</param>
    ''' <returns>変換情報[DataObjectV61]</returns>
    Public Shared Function ConvertItem(ByVal source As DataObjectV421.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV61.Device.UserAuth.CAuthSetting) As DataObjectV61.Device.UserAuth.CAuthSetting
      Dim i As Integer = 0
      ' dest is ByRef, so a created object is returned through both the parameter and the result.
      ' Every source sub-object used below is dereferenced without a check, so each must be
      ' non-null.
      If dest Is Nothing Then dest = New DataObjectV61.Device.UserAuth.CAuthSetting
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
            ' The list is always replaced by a new one, so entries already in a passed-in dest are
            ' dropped; an empty source list gives an empty V61 list.
            .ActiveDirectoryDomainInfoList = New DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
            For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
              ' ConvertList converts a single entry, so the list is built here by index and keeps
              ' the source order.
              .ActiveDirectoryDomainInfoList.Add(CAuthSetting.ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(i)))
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

              '<--- A3版対応
              If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
                ' For the server settings each boolean maps to only two strings: True gives "All"
                ' and False gives "Off". The four checks below follow the same rule.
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

              If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
                .EnablePrint2 = "All"
              Else
                .EnablePrint2 = "Off"
              End If
              '--->
            End With
          End With
        End With
        ' Only the track type is carried over for track mode.
        With .TrackMode
          .TrackType = source.TrackMode.TrackType
        End With
        With .PublicUserSetting
          ' The public user's identity fields, including authentication number, user type, track
          ' and icon, are copied one to one.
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
          ' Limit values and their on/off switches are copied separately, so a limit value is kept
          ' even when its switch is off.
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
            .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
            .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

            '================================================================================
            ' A3対応のため作成
            ' <---
            If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
              ' Public-user print takes three values. With printing allowed, colour printing gives
              ' "All"; otherwise black-and-white printing gives "BlackOnly"; with printing
              ' disabled it is "Off". Example: IsEnablePrint True, ColorPrint.IsPrint False and
              ' BwPrint.IsPrint True give "BlackOnly". If both IsPrint flags are False, neither
              ' branch assigns, and EnablePrint2 keeps whatever dest already held.
              If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                .EnablePrint2 = "All"
              ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                .EnablePrint2 = "BlackOnly"
              End If
            Else
              .EnablePrint2 = "Off"
            End If

            If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
              ' Print-send uses the same colour and black-and-white print flags as print. When
              ' neither flag is set, the value is likewise left untouched.
              If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                .EnablePrintSend2 = "All"
              ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                .EnablePrintSend2 = "BlackOnly"
              End If
            Else
              .EnablePrintSend2 = "Off"
            End If

            If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
              ' Scan is judged by the colour-send flag instead, and its inner If has an Else, so
              ' an enabled scan always becomes "All" or "BlackOnly"; for example, IsSend False
              ' gives "BlackOnly".
              If source.PublicUserSetting.ColorSend.IsSend = True Then
                .EnableScan2 = "All"
              Else
                .EnableScan2 = "BlackOnly"
              End If
            Else
              .EnableScan2 = "Off"
            End If

            If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
              ' Copy reuses the print flags, so a user allowed colour printing is also given
              ' colour copy.
              If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                .EnableCopy2 = "All"
              ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                .EnableCopy2 = "BlackOnly"
              End If
            Else
              .EnableCopy2 = "Off"
            End If

            If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
              ' Fax send follows the scan rule and is keyed on ColorSend.IsSend, so it is always
              ' assigned.
              If source.PublicUserSetting.ColorSend.IsSend = True Then
                .EnableFaxSend2 = "All"
              Else
                .EnableFaxSend2 = "BlackOnly"
              End If
            Else
              .EnableFaxSend2 = "Off"
            End If
            '--->
            '================================================================================

          End With
        End With
      End With

      Return dest
    End Function

    ''' <summary>
    ''' DataObjectバージョン4.2.1用からダウンロード用へ変換。
    ''' </summary>
    ''' <param name="source">変換するコレクション情報[DataObjectV421]</param>
    ''' <returns>変換情報[DataObjectV61]</returns>
    Public Shared Function ConvertList(ByVal source As DataObjectV421.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
      ' Converts one domain entry rather than a list, copying its Index, Entry and domain name
      ' into a new V61 object.
      Dim item As New DataObjectV61.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
      With item
        .Index = source.Index
        .Entry = source.Entry
        .ActiveDirectoryDomain = source.ActiveDirectoryDomain
      End With
      Return item
    End Function


#End Region

  End Class
End Namespace
