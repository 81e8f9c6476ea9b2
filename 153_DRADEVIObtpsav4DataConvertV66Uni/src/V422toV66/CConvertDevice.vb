' Converts V422 device records into their V66 counterparts. DevicetoV66 copies device identity
' fields. DataDatatoV66 builds the address and authentication parts by delegating to per-type
' converters, passing the app option to the user conversion and the monochrome flag to the track
' conversion. CCommon maps edit flags between the two enum types by name. CAuthSetting copies
' authentication settings and derives the V66 string-valued function limits ("All", "BlackOnly",
' "Off") from V422 boolean flags. For the public user, it uses the colour print and colour send
' permissions to choose between full and black-only access.
Imports DRADEVIO.bt.psa.v4.DataObjectV66
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V422toV66

  Public Class CConvertDevice

    ''' <summary>
    ''' Only the six identity fields are copied. Every other member of the new V66 device keeps its
    ''' constructor default.
    ''' </summary>
    Public Overloads Shared Function DevicetoV66(ByVal _Device As V4.DataObjectV422.CDevice) As V4.DataObjectV66.CDevice

      Dim _DevicetoV66 As New V4.DataObjectV66.CDevice

      _DevicetoV66.FWVersion = _Device.FWVersion
      _DevicetoV66.HostAddress = _Device.HostAddress
      _DevicetoV66.MacAddress = _Device.MacAddress
      _DevicetoV66.ModelName = _Device.ModelName
      _DevicetoV66.SysName = _Device.SysName
      _DevicetoV66.SysObjectId = _Device.SysObjectId

      Return _DevicetoV66

    End Function

    Public Overloads Shared Function DataDatatoV66(ByVal _DeviceData As V4.DataObjectV422.Device.CDeviceData, _
                                                   ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As V4.DataObjectV66.Device.CDeviceData

      Dim _DeviceDatatoV66 As New V4.DataObjectV66.Device.CDeviceData

      ' Address is always created, so the result has a non-null Address even when the source has
      ' none. Each sub-collection is converted only when present; otherwise it is left as the new
      ' CAddress supplies it.
      _DeviceDatatoV66.Address = New V4.DataObjectV66.Device.CAddress

      If (_DeviceData.Address IsNot Nothing) Then
        If (_DeviceData.Address.AbbrCollection IsNot Nothing) Then
          _DeviceDatatoV66.Address.AbbrCollection = DataConvertV66.UnityToUnity.V422toV66.Address.CAbbr.CreateCollection(_DeviceData.Address.AbbrCollection)
        End If

        If (_DeviceData.Address.GroupAbbrCollection IsNot Nothing) Then
          _DeviceDatatoV66.Address.GroupAbbrCollection = DataConvertV66.UnityToUnity.V422toV66.Address.CGroupAbbr.Convert(_DeviceData.Address.GroupAbbrCollection)
        End If

        If (_DeviceData.Address.ProgramKeyCollection IsNot Nothing) Then
          _DeviceDatatoV66.Address.ProgramKeyCollection = DataConvertV66.UnityToUnity.V422toV66.Address.CProgramKey.Convert(_DeviceData.Address.ProgramKeyCollection)
        End If
      End If

      ' Authentication stays Nothing in the result when the source has none. AuthSetting is
      ' converted with a Nothing destination, so ConvertItem always builds a fresh V66 object.
      ' ConvertItem reads source members directly, so the source AuthSetting is expected to be
      ' non-null.
      If (_DeviceData.Authentication IsNot Nothing) Then
        _DeviceDatatoV66.Authentication = New V4.DataObjectV66.Device.CAuthentication
        _DeviceDatatoV66.Authentication.AuthSetting = DataConvertV66.UnityToUnity.V422toV66.UserAuth.CAuthSetting.ConvertItem(_DeviceData.Authentication.AuthSetting, Nothing)

        If (_DeviceData.Authentication.UserCollection IsNot Nothing) Then
          ' Only the user collection conversion receives oAppOption, and only the track collection
          ' conversion below receives IsMonochrome.
          _DeviceDatatoV66.Authentication.UserCollection = DataConvertV66.UnityToUnity.V422toV66.UserAuth.CUser.CreateCollection(_DeviceData.Authentication.UserCollection, oAppOption)
        End If

        If (_DeviceData.Authentication.TrackCollection IsNot Nothing) Then
          _DeviceDatatoV66.Authentication.TrackCollection = DataConvertV66.UnityToUnity.V422toV66.UserAuth.CTrack.CreateCollection(_DeviceData.Authentication.TrackCollection, IsMonochrome)
        End If
      End If

      Return _DeviceDatatoV66

    End Function

  End Class

End Namespace

Namespace V422toV66.Common

  Public Class CCommon

    ''' <summary>
    ''' CommonEditFlag → OutputEditFlag
    ''' </summary>
    ''' <param name="objEditFlag"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetEditFlag(ByVal objEditFlag As V4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag) As V4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag

      Dim objOutputEditFlag As V4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag

      ' Each V422 value is matched to the V66 member of the same name. An input that no Case
      ' matches leaves objOutputEditFlag at the V66 enum's default value, and that value is what
      ' is returned.
      Select Case objEditFlag
        Case V4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended
          objOutputEditFlag = V4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
        Case V4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
          objOutputEditFlag = V4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
        Case V4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
          objOutputEditFlag = V4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
        Case V4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
          objOutputEditFlag = V4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
        Case V4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
          objOutputEditFlag = V4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
        Case V4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
          objOutputEditFlag = V4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered
        Case V4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted
          objOutputEditFlag = V4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Deleted
      End Select

      Return objOutputEditFlag

    End Function

  End Class

End Namespace

Namespace V422toV66.UserAuth


  Public Class CAuthSetting

    ''' <summary>
    ''' Fills dest section by section, creating it only when it is Nothing. The nested objects
    ''' (CommonMode, AuthMode, ServerSetting, TrackMode, PublicUserSetting and their limits) are
    ''' written in place, so a V66 CAuthSetting must construct them itself. Both the server-side and
    ''' the public-user function limits receive the boolean flags as well as the derived string
    ''' fields.
    ''' </summary>
    Public Overloads Shared Function ConvertItem(ByVal source As V4.DataObjectV422.Device.UserAuth.CAuthSetting,
                                                 ByRef dest As V4.DataObjectV66.Device.UserAuth.CAuthSetting) As V4.DataObjectV66.Device.UserAuth.CAuthSetting

      Dim iCount As Integer = 0

      If (dest Is Nothing) Then
        dest = New V4.DataObjectV66.Device.UserAuth.CAuthSetting
      End If

      With dest

        'CommonMode
        With .CommonMode
          ' CommonMode and AuthMode values are copied one to one, with no value mapping between
          ' the two versions.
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

          'AuthMode - ServerSetting
          With .ServerSetting
            .ServerType = source.AuthMode.ServerSetting.ServerType
            .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
            .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
            .NdsTree = source.AuthMode.ServerSetting.NdsTree
            .NdsContext = source.AuthMode.ServerSetting.NdsContext
            .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
            .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
            ' The domain list is replaced, not appended to. A new list receives one converted
            ' entry per source entry, in source order, through the ConvertList overload below.
            .ActiveDirectoryDomainInfoList = New V4.DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList

            For iCount = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
              .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(iCount)))
            Next

            'AuthMode - ServerSetting - FunctionLimit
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

              ' At server level each string field follows its own boolean alone: True gives "All"
              ' and False gives "Off". "BlackOnly" is never produced here. For example,
              ' IsEnableCopy = True sets EnableCopy2 to "All".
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

            End With 'FunctionLimit
          End With 'serverSetting
        End With 'AuthMode

        'TrackMode
        With .TrackMode
          .TrackType = source.TrackMode.TrackType
        End With

        'PublicUser
        With .PublicUserSetting
          .AuthNo = source.PublicUserSetting.AuthNo
          .UserType = source.PublicUserSetting.UserType
          .Address = source.PublicUserSetting.Address
          .UserName = source.PublicUserSetting.UserName
          ' 上書きパスワードはそのまま送る
          .OverWritePassword = source.PublicUserSetting.OverWritePassword
          .Password = source.PublicUserSetting.Password
          .TargetTrackType = source.PublicUserSetting.TargetTrackType
          .TrackID = source.PublicUserSetting.TrackID
          .TrackName = source.PublicUserSetting.TrackName
        End With

      End With

      'PublicUserSetting - IconID
      dest.PublicUserSetting.IconID = source.PublicUserSetting.IconID

      With dest.PublicUserSetting
        '      PublicUserSetting-TotalPrint
        With .TotalPrint
          .Limit = source.PublicUserSetting.TotalPrint.Limit
          .IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn
        End With

        'PublicUserSetting-BWPrint
        With .BwPrint
          .IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn
          .IsPrint = source.PublicUserSetting.BwPrint.IsPrint
          .Limit = source.PublicUserSetting.BwPrint.Limit
        End With

        'PublicUserSetting-ColorPrint
        With .ColorPrint
          .IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn
          .IsPrint = source.PublicUserSetting.ColorPrint.IsPrint
          .Limit = source.PublicUserSetting.ColorPrint.Limit
        End With
        'PublicUserSetting-ColorSend
        With .ColorSend
          .IsSend = source.PublicUserSetting.ColorSend.IsSend
        End With

        'PublicUserSetting-FunctionLimit
        With .FunctionLimit
          .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint
          .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan
          .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend
          .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy
          .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend
          .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox
          .EnableAddressManualInput = source.PublicUserSetting.FunctionLimit.EnableAddressManualInput
          .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb
          .IsEnableAuthDevice = source.PublicUserSetting.FunctionLimit.IsEnableAuthDevice
          .IsEnableMobilePrint = source.PublicUserSetting.FunctionLimit.IsEnableMobilePrint
          .IsEnableUsbRead = source.PublicUserSetting.FunctionLimit.IsEnableUsbRead
          .IsEnableWebBrowser = source.PublicUserSetting.FunctionLimit.IsEnableWebBrowser

          ''V5.1.300.900 B: 2016.05.16
          'プリント
          If source.PublicUserSetting.FunctionLimit.IsEnablePrint Then

            ' Colour print permission takes precedence. IsEnablePrint True with ColorPrint.IsPrint
            ' True gives "All". With ColorPrint.IsPrint False and BwPrint.IsPrint True, it gives
            ' "BlackOnly". If neither print flag is set, EnablePrint2 is not assigned and keeps
            ' whatever value dest already held.
            If source.PublicUserSetting.ColorPrint.IsPrint Then
              .EnablePrint2 = "All"
            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
              .EnablePrint2 = "BlackOnly"
            End If
          Else
            .EnablePrint2 = "Off"
          End If

          'プリントセンド
          If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend Then

            ' Same rule as print: the print flags, not a send flag, decide between "All" and
            ' "BlackOnly". With neither flag set, EnablePrintSend2 is left unchanged.
            If source.PublicUserSetting.ColorPrint.IsPrint Then
              .EnablePrintSend2 = "All"
            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
              .EnablePrintSend2 = "BlackOnly"
            End If
          Else
            .EnablePrintSend2 = "Off"
          End If

          'スキャン
          If source.PublicUserSetting.FunctionLimit.IsEnableScan Then

            ' Scan uses the colour send permission instead of the print flags and always assigns a
            ' value. ColorSend.IsSend True gives "All", and False gives "BlackOnly".
            If source.PublicUserSetting.ColorSend.IsSend Then
              .EnableScan2 = "All"
            Else
              .EnableScan2 = "BlackOnly"
            End If
          Else
            .EnableScan2 = "Off"
          End If

          'コピー
          If source.PublicUserSetting.FunctionLimit.IsEnableCopy Then
            ' Copy follows the print flags like print and print send. With IsEnableCopy True but
            ' neither ColorPrint.IsPrint nor BwPrint.IsPrint set, EnableCopy2 keeps its previous
            ' value.
            If source.PublicUserSetting.ColorPrint.IsPrint Then
              .EnableCopy2 = "All"
            ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
              .EnableCopy2 = "BlackOnly"
            End If
          Else
            .EnableCopy2 = "Off"
          End If

          ''FAX送信
          If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend Then

            ' Fax send mirrors scan: once sending is enabled, ColorSend.IsSend alone chooses "All"
            ' or "BlackOnly".
            If source.PublicUserSetting.ColorSend.IsSend Then
              .EnableFaxSend2 = "All"
            Else
              .EnableFaxSend2 = "BlackOnly"
            End If
          Else
            .EnableFaxSend2 = "Off"
          End If

          ''V5.1.300.900 E: 2016.05.16

        End With 'FunctionLimit
      End With 'PublicUserSetting

      Return (dest)

    End Function


    ''' <summary>
    ''' Creates a new V66 domain entry and copies Index, Entry and the domain name into it.
    ''' ConvertItem calls it once per element of the source domain list.
    ''' </summary>
    Public Overloads Shared Function ConvertList(ByVal source As V4.DataObjectV422.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) _
                                                                    As V4.DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

      Dim tmpCls As New V4.DataObjectV66.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

      With tmpCls
        .Index = source.Index
        .Entry = source.Entry
        .ActiveDirectoryDomain = source.ActiveDirectoryDomain
      End With

      Return tmpCls

    End Function

  End Class
End Namespace
