' Converts a V511s user-authentication setting into its V67 form. ConvertItem walks the nested
' setting groups in a fixed order and copies each field onto objects the destination already
' holds. It calls ConvertList once per Active Directory domain entry to build a fresh domain list.
' It also derives the V67 string fields ending in 2 from the source's boolean permissions.
' Server-side limits become All or Off, while public-user limits also consult the colour print and
' colour send permissions to choose BlackOnly.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter

Namespace V511stoV67.UserAuth
  Public Class CAuthSetting
    ''' <summary>
    ''' Fills dest, creating it when the caller passes Nothing; CConvertDevice passes Nothing, so
    ''' there a new object is always built. Every nested group reached through With, from CommonMode
    ''' down to ColorSend, is written into and never created, so the destination must already supply
    ''' them.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV511s.Device.UserAuth.CAuthSetting, _
                                       ByRef dest As DataObjectV67.Device.UserAuth.CAuthSetting) As DataObjectV67.Device.UserAuth.CAuthSetting

      Dim iCnt As Integer = 0

      If (dest Is Nothing) Then
        dest = New DataObjectV67.Device.UserAuth.CAuthSetting()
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
          ' Mode values such as AuthType are assigned directly, with no mapping step between the
          ' two versions.
          .AuthType = source.AuthMode.AuthType
          .IsListOn = source.AuthMode.IsListOn
          .AssignedAuthUser = source.AuthMode.AssignedAuthUser
          .IsPublicUser = source.AuthMode.IsPublicUser
          .IsBoxAdmin = source.AuthMode.IsBoxAdmin
          'ServerSetting
          With .ServerSetting
            .ServerType = source.AuthMode.ServerSetting.ServerType
            .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
            .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
            .NdsTree = source.AuthMode.ServerSetting.NdsTree
            .NdsContext = source.AuthMode.ServerSetting.NdsContext
            .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
            .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
            ' The domain list is replaced rather than appended to, so a reused dest loses its
            ' previous entries; source entries are converted one by one and keep their order.
            .ActiveDirectoryDomainInfoList = New DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
            For iCnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
              .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(iCnt)))
            Next
            'FunctionLimit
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
              ' Server-side limits make no colour distinction, so each derived field is All when
              ' its boolean is on and Off otherwise; EnableCopy2, for example, simply mirrors
              ' IsEnableCopy.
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
          .OverWritePassword = source.PublicUserSetting.OverWritePassword
          .Password = source.PublicUserSetting.Password
          .TargetTrackType = source.PublicUserSetting.TargetTrackType
          .TrackID = source.PublicUserSetting.TrackID
          .TrackName = source.PublicUserSetting.TrackName
          .IconID = source.PublicUserSetting.IconID
          'TotalPrint
          With .TotalPrint
            ' Each print group carries its limit and on/off switch; BwPrint and ColorPrint also
            ' carry whether that kind of printing is allowed, which the function-limit mapping
            ' below reads.
            .Limit = source.PublicUserSetting.TotalPrint.Limit
            .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
          End With
          'BwPrint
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
            ' For print, print-send and copy, an enabled function becomes All when colour printing
            ' is allowed and BlackOnly when only black-and-white printing is. With IsEnablePrint
            ' on, ColorPrint.IsPrint off and BwPrint.IsPrint on, EnablePrint2 becomes BlackOnly.
            ' If neither print permission is on, the field is not assigned and keeps whatever
            ' value dest already held.
            If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then
              If source.PublicUserSetting.ColorPrint.IsPrint Then
                .EnablePrint2 = "All"
              ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                .EnablePrint2 = "BlackOnly"
              End If
            Else
              .EnablePrint2 = "Off"
            End If
            If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then
              If source.PublicUserSetting.ColorPrint.IsPrint Then
                .EnablePrintSend2 = "All"
              ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                .EnablePrintSend2 = "BlackOnly"
              End If
            Else
              .EnablePrintSend2 = "Off"
            End If
            ' Scan and fax use the colour-send permission instead and always assign a value: an
            ' enabled function becomes All when ColorSend.IsSend is on and BlackOnly when it is
            ' off.
            If source.PublicUserSetting.FunctionLimit.IsEnableScan Then
              If source.PublicUserSetting.ColorSend.IsSend Then
                .EnableScan2 = "All"
              Else
                .EnableScan2 = "BlackOnly"
              End If
            Else
              .EnableScan2 = "Off"
            End If
            If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
              If source.PublicUserSetting.ColorPrint.IsPrint Then
                .EnableCopy2 = "All"
              ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                .EnableCopy2 = "BlackOnly"
              End If
            Else
              .EnableCopy2 = "Off"
            End If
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
    ''' Converts one Active Directory domain entry into a new V67 object, copying Index, Entry and
    ''' ActiveDirectoryDomain; ConvertItem calls it once per source entry.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DataObjectV511s.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
      Dim result As New DataObjectV67.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
      With result
        .Index = source.Index
        .Entry = source.Entry
        .ActiveDirectoryDomain = source.ActiveDirectoryDomain
      End With
      Return result
    End Function

  End Class
End Namespace
