' Copies an authentication setup from the old layout into the new one. ConvertItem fills the
' common mode, the authentication mode with its server settings and function limits, the tracking
' mode and the public user settings, and calls ConvertList once for each Active Directory domain
' entry. Most members are copied as they are. The newer EnablePrint2, EnablePrintSend2,
' EnableScan2, EnableCopy2 and EnableFaxSend2 values are derived from the old boolean flags:
' all-or-off for the server limits, while for the public user the colour flags also choose between
' full and black-only use.
Imports DRADEVIO.bt.psa.v4.DataObjectV41

Namespace V41toV54.UserAuth
Public Class CAuthSetting

   ''' <summary>
   ''' Fills dest when one is given, creates it when it is Nothing, and returns it. Every nested
   ''' source part read here, such as CommonMode, AuthMode.ServerSetting and PublicUserSetting, must
   ''' be non-Nothing. The destination's nested parts are written into rather than replaced, except
   ''' the domain list.
   ''' </summary>
   Public Shared Function ConvertItem(ByVal source As DataObjectV41.Device.UserAuth.CAuthSetting, _
       ByRef dest As DataObjectV54.Device.UserAuth.CAuthSetting) As DataObjectV54.Device.UserAuth.CAuthSetting

      Dim idx As Integer = 0

      If dest Is Nothing Then
         dest = New DataObjectV54.Device.UserAuth.CAuthSetting
      End If
      With dest
         'CommonMode
         With .CommonMode
            ' CommonMode fields are copied unchanged into the destination's existing CommonMode
            ' object.
            .LimitAction = source.CommonMode.LimitAction
            .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
            .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
         End With

         'AuthMode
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
               ' The domain list is always replaced by a new one, so any entries dest already held
               ' are dropped. The result holds exactly the converted source entries, in source
               ' order.
               .ActiveDirectoryDomainInfoList = New DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
               ' With an empty source list the loop body never runs and the new list stays empty;
               ' with two entries, idx takes 0 and then 1.
               For idx = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                  .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(idx)))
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

                  ' These four limit flags are copied like the others, and none of them feeds a
                  ' derived value below.
                  .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
                  .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
                  .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
                  .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser

                  ' Each server limit maps its boolean to one of two constants: True gives
                  ' FUNC_ENABLE_ALL and False gives FUNC_COMMON_OFF. Only the boolean is
                  ' consulted, so no black-only value arises here.
                  If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                     .EnableCopy2 = DataObjectV54.Device.UserAuth.Parameter.CFunctionLimit.FUNC_ENABLE_ALL
                  Else
                     .EnableCopy2 = DataObjectV54.Device.UserAuth.Parameter.CFunctionLimit.FUNC_COMMON_OFF
                  End If
                  If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan Then
                     .EnableScan2 = DataObjectV54.Device.UserAuth.Parameter.CFunctionLimit.FUNC_ENABLE_ALL
                  Else
                     .EnableScan2 = DataObjectV54.Device.UserAuth.Parameter.CFunctionLimit.FUNC_COMMON_OFF
                  End If

                  If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend Then
                     .EnablePrintSend2 = DataObjectV54.Device.UserAuth.Parameter.CFunctionLimit.FUNC_ENABLE_ALL
                  Else
                     .EnablePrintSend2 = DataObjectV54.Device.UserAuth.Parameter.CFunctionLimit.FUNC_COMMON_OFF
                  End If

                  If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then
                     .EnableFaxSend2 = DataObjectV54.Device.UserAuth.Parameter.CFunctionLimit.FUNC_ENABLE_ALL
                  Else
                     .EnableFaxSend2 = DataObjectV54.Device.UserAuth.Parameter.CFunctionLimit.FUNC_COMMON_OFF
                  End If

                  If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint Then
                     .EnablePrint2 = DataObjectV54.Device.UserAuth.Parameter.CFunctionLimit.FUNC_ENABLE_ALL
                  Else
                     .EnablePrint2 = DataObjectV54.Device.UserAuth.Parameter.CFunctionLimit.FUNC_COMMON_OFF
                  End If

               End With
            End With
         End With

         'TrackMode
         With .TrackMode
            .TrackType = source.TrackMode.TrackType
         End With

         'PublicUserSetting
         With .PublicUserSetting
            .AuthNo = source.PublicUserSetting.AuthNo
            .UserType = source.PublicUserSetting.UserType
            .Address = source.PublicUserSetting.Address
            .UserName = source.PublicUserSetting.UserName
            ' OverWritePassword and Password are copied as they are, each independently of the
            ' other.
            .OverWritePassword = source.PublicUserSetting.OverWritePassword
            .Password = source.PublicUserSetting.Password
            .TargetTrackType = source.PublicUserSetting.TargetTrackType
            .TrackID = source.PublicUserSetting.TrackID
            .TrackName = source.PublicUserSetting.TrackName
            .IconID = source.PublicUserSetting.IconID
            'FunctionLimit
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

               ' A public user print limit has three outcomes. Function off gives FUNC_COMMON_OFF;
               ' function on with ColorPrint.IsPrint True gives FUNC_ENABLE_ALL; function on with
               ' only BwPrint.IsPrint True gives FUNC_ENABLE_BLACKONLY. For example, IsEnablePrint
               ' True, ColorPrint.IsPrint False and BwPrint.IsPrint True yield
               ' FUNC_ENABLE_BLACKONLY.
               If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
                  If source.PublicUserSetting.ColorPrint.IsPrint Then
                     .EnablePrint2 = DataObjectV54.Device.UserAuth.Parameter.CFunctionLimit.FUNC_ENABLE_ALL
                  ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                     .EnablePrint2 = DataObjectV54.Device.UserAuth.Parameter.CFunctionLimit.FUNC_ENABLE_BLACKONLY
                  End If
               Else
                  .EnablePrint2 = DataObjectV54.Device.UserAuth.Parameter.CFunctionLimit.FUNC_COMMON_OFF
               End If

               ' Print-send is decided from the same print flags as printing, not from the colour
               ' send flag.
               If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
                  If source.PublicUserSetting.ColorPrint.IsPrint Then
                     .EnablePrintSend2 = DataObjectV54.Device.UserAuth.Parameter.CFunctionLimit.FUNC_ENABLE_ALL
                  ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                     .EnablePrintSend2 = DataObjectV54.Device.UserAuth.Parameter.CFunctionLimit.FUNC_ENABLE_BLACKONLY
                  End If
               Else
                  .EnablePrintSend2 = DataObjectV54.Device.UserAuth.Parameter.CFunctionLimit.FUNC_COMMON_OFF
               End If

               ' Scan uses ColorSend.IsSend instead and has no unassigned case. With the function
               ' on, a False colour send flag gives FUNC_ENABLE_BLACKONLY without checking any
               ' black-and-white flag.
               If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
                  If source.PublicUserSetting.ColorSend.IsSend Then
                     .EnableScan2 = DataObjectV54.Device.UserAuth.Parameter.CFunctionLimit.FUNC_ENABLE_ALL
                  Else
                     .EnableScan2 = DataObjectV54.Device.UserAuth.Parameter.CFunctionLimit.FUNC_ENABLE_BLACKONLY
                  End If
               Else
                  .EnableScan2 = DataObjectV54.Device.UserAuth.Parameter.CFunctionLimit.FUNC_COMMON_OFF
               End If

               ' Copy follows the print flags, so a user allowed only black-and-white printing
               ' gets black-only copying.
               If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
                  If source.PublicUserSetting.ColorPrint.IsPrint Then
                     .EnableCopy2 = DataObjectV54.Device.UserAuth.Parameter.CFunctionLimit.FUNC_ENABLE_ALL
                  ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                     .EnableCopy2 = DataObjectV54.Device.UserAuth.Parameter.CFunctionLimit.FUNC_ENABLE_BLACKONLY
                  End If
               Else
                  .EnableCopy2 = DataObjectV54.Device.UserAuth.Parameter.CFunctionLimit.FUNC_COMMON_OFF
               End If

               ' Fax send mirrors scan: on with colour send gives FUNC_ENABLE_ALL, on without it
               ' gives FUNC_ENABLE_BLACKONLY, and off gives FUNC_COMMON_OFF.
               If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
                  If source.PublicUserSetting.ColorSend.IsSend Then
                     .EnableFaxSend2 = DataObjectV54.Device.UserAuth.Parameter.CFunctionLimit.FUNC_ENABLE_ALL
                  Else
                     .EnableFaxSend2 = DataObjectV54.Device.UserAuth.Parameter.CFunctionLimit.FUNC_ENABLE_BLACKONLY
                  End If
               Else
                  .EnableFaxSend2 = DataObjectV54.Device.UserAuth.Parameter.CFunctionLimit.FUNC_COMMON_OFF
               End If

            End With
            'Total Print
            With .TotalPrint
               ' The derived values above read the source's BwPrint, ColorPrint and ColorSend
               ' directly, so copying those blocks afterwards does not change them.
               .Limit = source.PublicUserSetting.TotalPrint.Limit
               .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
            End With
            'B&W Print
            With .BwPrint
               .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
               .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
               .Limit = source.PublicUserSetting.BwPrint.Limit
            End With
            'ColorPrint
            With .ColorPrint
               .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
               .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
               .Limit = source.PublicUserSetting.ColorPrint.Limit
            End With
            'ColorSend
            With .ColorSend
               .IsSend = source.PublicUserSetting.ColorSend.IsSend
            End With
         End With
      End With
      Return dest
   End Function

   ''' <summary>
   ''' Builds a new domain entry from one source entry by copying its index, entry and domain name.
   ''' The caller adds this new object to the list, not the source entry itself.
   ''' </summary>
   Public Shared Function ConvertList(ByVal source As DataObjectV41.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
      Dim result As New DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
      With result
         .Index = source.Index
         .Entry = source.Entry
         .ActiveDirectoryDomain = source.ActiveDirectoryDomain
      End With
      Return result
   End Function

End Class
End Namespace
