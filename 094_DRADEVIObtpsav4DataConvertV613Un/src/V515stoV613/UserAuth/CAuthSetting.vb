' Converts user authentication settings from the V515s model to the V613 model. ConvertItem walks
' the common mode, the auth mode with its server settings and domain list, the track type and the
' public user settings. It copies each field and derives the string levels "All", "BlackOnly" and
' "Off" from boolean flags. ConvertList converts one directory domain entry and is called once per
' entry while the domain list is rebuilt. As in the other converters, dest is passed ByRef,
' created when Nothing, filled in place and returned.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CAuthMode
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.ECommon
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine.ECommon
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CAuthMode.CServerSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CAuthMode.CServerSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V515stoV613.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV515s

Imports V515s = DRADEVIO.bt.psa.v4.DataObjectV515s
Imports V613 = DRADEVIO.bt.psa.v4.DataObjectV613

Namespace V515stoV613.UserAuth
  ''' <summary>
  ''' authority convert
  ''' </summary>
  Public Class CAuthSetting

    ''' <summary>
    ''' authority class data convert
    ''' </summary>
    ''' <param name="source">source authority class</param>
    ''' <param name="dest">destination authority class</param>
    ''' <returns>result return destination new authority class</returns>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.CAuthSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting
      ' Source and every nested block it reads must be non-null, because each is dereferenced
      ' without a check. Nested dest blocks are written in place, so they must already exist on
      ' dest.
      Dim Index As Integer = 0
      If dest Is Nothing Then
        dest = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CAuthSetting
      End If

      With dest
        'set the CCommonMode
        With .CommonMode
          .LimitAction = source.CommonMode.LimitAction
          .IsNoAuthPrintOn = source.CommonMode.IsNoAuthPrintOn
          .IsNoAuthPullScanOn = source.CommonMode.IsNoAuthPullScanOn
        End With

        'set the CAuthMode
        With .AuthMode
          .AuthType = source.AuthMode.AuthType
          .IsListOn = source.AuthMode.IsListOn
          .AssignedAuthUser = source.AuthMode.AssignedAuthUser
          .IsPublicUser = source.AuthMode.IsPublicUser
          .IsBoxAdmin = source.AuthMode.IsBoxAdmin

          'set the CServerSetting 
          With .ServerSetting
            .ServerType = source.AuthMode.ServerSetting.ServerType
            .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
            .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
            .NdsTree = source.AuthMode.ServerSetting.NdsTree
            .NdsContext = source.AuthMode.ServerSetting.NdsContext
            .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
            .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
            ' The domain list is replaced, not merged, so entries already in dest are dropped.
            ' Source entries are appended in order through ConvertList.
            .ActiveDirectoryDomainInfoList = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
            For Index = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
              .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(Index)))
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
              .IsEnableAuthDevice = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAuthDevice
              .IsEnableMobilePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnableMobilePrint
              .IsEnableUsbRead = source.AuthMode.ServerSetting.FunctionLimit.IsEnableUsbRead
              .IsEnableWebBrowser = source.AuthMode.ServerSetting.FunctionLimit.IsEnableWebBrowser

              ' At server level each level string has only two values: a True flag gives "All" and
              ' False gives "Off", with no "BlackOnly". For example, IsEnableCopy True and
              ' IsEnableScan False give EnableCopy2 "All" and EnableScan2 "Off".
              If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy Then
                .EnableCopy2 = "All"
              Else
                .EnableCopy2 = "Off"
              End If
              If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan Then
                .EnableScan2 = "All"
              Else
                .EnableScan2 = "Off"
              End If
              If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend Then
                .EnablePrintSend2 = "All"
              Else
                .EnablePrintSend2 = "Off"
              End If
              If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend Then
                .EnableFaxSend2 = "All"
              Else
                .EnableFaxSend2 = "Off"
              End If
              If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint Then
                .EnablePrint2 = "All"
              Else
                .EnablePrint2 = "Off"
              End If
            End With

          End With

        End With

        ' Only the track type is taken from the track mode.
        .TrackMode.TrackType = source.TrackMode.TrackType

        'set the CAuthUserSetting
        With .PublicUserSetting
          .AuthNo = source.PublicUserSetting.AuthNo
          .UserType = source.PublicUserSetting.UserType
          .Address = source.PublicUserSetting.Address
          .UserName = source.PublicUserSetting.UserName
          ' The overwrite flag and the password are copied unchanged.
          .OverWritePassword = source.PublicUserSetting.OverWritePassword
          .Password = source.PublicUserSetting.Password

          .TargetTrackType = source.PublicUserSetting.TargetTrackType
          .TrackID = source.PublicUserSetting.TrackID
          .TrackName = source.PublicUserSetting.TrackName
          .IconID = source.PublicUserSetting.IconID


          'set the CTotalPrint 
          With .TotalPrint
            .Limit = source.PublicUserSetting.TotalPrint.Limit
            .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
          End With

          'set the CBwPrint 
          With .BwPrint
            .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
            .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
            .Limit = source.PublicUserSetting.BwPrint.Limit
          End With
          'set the CColorPrint 
          With .ColorPrint
            .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
            .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
            .Limit = source.PublicUserSetting.ColorPrint.Limit
          End With
          'set the Send 
          .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend

          'set the CFunctionLimit 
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

            ' The print level combines the function flag with the colour and black-and-white print
            ' permissions. Disabled gives "Off", colour allowed gives "All", and black-and-white
            ' only gives "BlackOnly". For example, IsEnablePrint True, ColorPrint.IsPrint False
            ' and BwPrint.IsPrint True yield "BlackOnly". If the function is enabled but neither
            ' print permission is set, no branch assigns, so EnablePrint2 keeps the value dest
            ' already held.
            If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
              If source.PublicUserSetting.ColorPrint.IsPrint Then
                .EnablePrint2 = "All"
              Else
                If source.PublicUserSetting.BwPrint.IsPrint Then
                  .EnablePrint2 = "BlackOnly"
                End If
              End If
            Else
              .EnablePrint2 = "Off"
            End If

            ' Print-send uses the same three-way rule as print. It also keeps the dest value when
            ' neither print permission is set.
            If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
              If source.PublicUserSetting.ColorPrint.IsPrint Then
                .EnablePrintSend2 = "All"
              Else
                If source.PublicUserSetting.BwPrint.IsPrint Then
                  .EnablePrintSend2 = "BlackOnly"
                End If
              End If
            Else
              .EnablePrintSend2 = "Off"
            End If

            ' Scan depends on ColorSend.IsSend, not on the print permissions, and always assigns a
            ' value. When enabled with IsSend False it gives "BlackOnly" even if no
            ' black-and-white flag is set.
            If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
              If source.PublicUserSetting.ColorSend.IsSend Then
                .EnableScan2 = "All"
              Else
                .EnableScan2 = "BlackOnly"
              End If
            Else
              .EnableScan2 = "Off"
            End If

            ' Copy reads the print permissions, so colour copy follows ColorPrint.IsPrint. It uses
            ' the same three-way rule as print, with the same unchanged case.
            If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
              If source.PublicUserSetting.ColorPrint.IsPrint Then
                .EnableCopy2 = "All"
              Else
                If source.PublicUserSetting.BwPrint.IsPrint Then
                  .EnableCopy2 = "BlackOnly"
                End If
              End If
            Else
              .EnableCopy2 = "Off"
            End If

            ' Fax send works like scan: "Off" when disabled, otherwise "All" or "BlackOnly"
            ' depending on IsSend.
            If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then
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

      Return dest
    End Function

    ''' <summary>
    ''' Creates a new V613 domain entry with the index, entry and domain name copied unchanged.
    ''' Because ConvertItem calls it once per source entry in order, the rebuilt list keeps the
    ''' source order.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

      Dim tmp As New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
      With tmp
        .Index = source.Index
        .Entry = source.Entry
        .ActiveDirectoryDomain = source.ActiveDirectoryDomain
      End With

      Return tmp
    End Function

  End Class

End Namespace
