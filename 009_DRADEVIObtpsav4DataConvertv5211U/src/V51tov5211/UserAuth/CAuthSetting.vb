' Converts V51 user-authentication settings into V5211 objects. ConvertItem copies the common,
' auth, track and public-user blocks field for field. It then derives the V5211 string limits for
' print, scan, copy and fax send ("All", "BlackOnly", "Off") from the V51 on/off function limits,
' combined with the color print, black-and-white print and color send flags. ConvertList, despite
' its name, turns a single Active Directory domain entry into one new object.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth
Imports psaplust51 = DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common
Imports psaplust5211 = DRADEVIO.bt.psa.v4.DataObjectV5211.Device

Namespace V51tov5211.UserAuth

  Public Class CAuthSetting
    ''' <summary>
    ''' Convert a single item
    ''' </summary>
    ''' <param name="source">die Quelle</param>
    ''' <param name="dest">das Ziel</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV51.Device.UserAuth.CAuthSetting,
                                   ByRef dest As psaplust5211.UserAuth.CAuthSetting) _
      As psaplust5211.UserAuth.CAuthSetting
      '-- Variables
      Dim ixIndex% = 0
      '-- Process
      If dest Is Nothing Then dest = New psaplust5211.UserAuth.CAuthSetting

      ' Every nested block is written through With, so both source and dest must already hold
      ' CommonMode, AuthMode, TrackMode and PublicUserSetting, including its ColorSend and
      ' FunctionLimit.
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
          .Password = source.PublicUserSetting.Password
          .TargetTrackType = source.PublicUserSetting.TargetTrackType
          .TrackID = source.PublicUserSetting.TrackID
          .TrackName = source.PublicUserSetting.TrackName
          .IconID = source.PublicUserSetting.IconID
          With .ColorSend
            .IsSend = source.PublicUserSetting.ColorSend.IsSend
          End With
          With .FunctionLimit
            .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
            .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
            .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
            .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
            .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
            ' The old boolean limits are still copied next to the new string fields, so the V5211
            ' object carries both forms.
            .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

            ' Inherit Color Print settings from Source (V5.1) to Destination (V5.2...)
            If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
              ' With printing enabled, color print gives "All" and black-and-white-only print
              ' gives "BlackOnly". If neither print flag is set, EnablePrint2 keeps whatever dest
              ' already held. A disabled print limit always gives "Off".
              If source.PublicUserSetting.ColorPrint.IsPrint Then
                .EnablePrint2 = "All"
              ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                .EnablePrint2 = "BlackOnly"
              End If
            Else
              .EnablePrint2 = "Off"
            End If

            ' Inherit Send settings from Source (V5.1) to Destination (V5.2...)
            If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
              ' Scan is keyed on ColorSend rather than on the print flags; an enabled scan is
              ' "All" with color send and "BlackOnly" otherwise. For example, IsEnableScan True
              ' with IsSend False gives "BlackOnly", and no case leaves the value untouched.
              If source.PublicUserSetting.ColorSend.IsSend Then
                .EnableScan2 = "All"
              Else
                .EnableScan2 = "BlackOnly"
              End If
            Else
              .EnableScan2 = "Off"
            End If

            ' Inherit Color Print settings from Source (V5.1) to Destination (V5.2...)
            If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
              ' Copy reuses the print color flags, so with both copy and print enabled
              ' EnablePrint2 and EnableCopy2 come out equal; the same untouched case applies.
              If source.PublicUserSetting.ColorPrint.IsPrint Then
                .EnableCopy2 = "All"
              ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                .EnableCopy2 = "BlackOnly"
              End If
            Else
              .EnableCopy2 = "Off"
            End If

            ' Inherit Send settings from Source (V5.1) to Destination (V5.2...)
            If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
              ' Fax send follows the scan rule and is also keyed on ColorSend.IsSend.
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
      '-- return
      Return dest
    End Function
    ''' <summary>
    ''' Convert list von AD list Items
    ''' </summary>
    ''' <param name="source">die Quelle</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DataObjectV51.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
      As psaplust5211.UserAuth.Parameter.CActiveDirectoryDomainInfo
      '-- Variables
      Dim dest As New psaplust5211.UserAuth.Parameter.CActiveDirectoryDomainInfo

      '-- Process
      With dest
        ' All three fields are copied verbatim into a fresh object, so source must not be Nothing.
        .Index = source.Index
        .Entry = source.Entry
        .ActiveDirectoryDomain = source.ActiveDirectoryDomain
      End With
      '-- return
      Return dest
    End Function
  End Class
End Namespace
