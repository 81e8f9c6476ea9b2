' Converts a V34 user-authentication setting into its V54 form. ConvertItem walks the common mode,
' the authentication mode with its server setting, the track mode and the public-user setting. It
' copies plain values, turns setting strings into Booleans through CCommon, and derives the V54
' string function levels ("All", "BlackOnly", "Off") from the V34 enable and colour flags. It also
' rebuilds the authentication server list as exactly twenty entries: the ConvertList overloads
' supply real servers and blank entries fill the rest. SetEditFlag adjusts the edit flag of the
' server entries that ConvertList fills in.
Imports System
Imports SRC = DRADEVIO.bt.psa.v4.DataObjectV34
Imports DEST = DRADEVIO.bt.psa.v4.DataObjectV54
Imports MFPDATAV54 = DRADEVIO.bt.psa.v4.BackupV54
Imports DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity
Imports DRADEVIO.bt.psa.v4.DataConvertV54

Namespace V34toV54.UserAuth
  Public Class CAuthSetting

    ''' <summary>
    ''' dest is ByRef. When it is Nothing, a new V54 setting is created and written back to the
    ''' caller's variable; otherwise the existing object is filled in place and returned.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As SRC.Device.UserAuth.CAuthSetting, ByRef dest As DEST.Device.UserAuth.CAuthSetting) As DEST.Device.UserAuth.CAuthSetting

      Dim cnt As Integer
      ' Holds AuthMode.AuthType, not ServerSetting.AuthenticationWithPassword; only the value
      ' "Server" later leads to real server entries being built.
      Dim AuthenticationWithPassword As String
      ' Slot counter for AuthenticationServerInfoList, holding the number of the next slot to
      ' fill, from 1 upward; every slot up to 20 that no real server takes becomes a blank entry.
      Dim WorkInfo As Integer

      If (dest Is Nothing) Then
        dest = New DEST.Device.UserAuth.CAuthSetting
      End If

      With dest

        .EditFlag = V34toV54.Common.CCommon.GetEditFlag(source.EditFlag)

        '^Ì•s“
        With .CommonMode
          .LimitAction = source.CommonMode.LimitAction
          ' V34 stores these flags as strings; empty text becomes False.
          .IsNoAuthPrintOn = V34toV54.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
          .IsNoAuthPullScanOn = V34toV54.Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)

        End With '  with .CommonMode


        '«ÊİÃ½
        With .AuthMode

          AuthenticationWithPassword = source.AuthMode.AuthType
          .AuthType = source.AuthMode.AuthType
          .IsListOn = V34toV54.Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
          .AssignedAuthUser = source.AuthMode.AssignedAuthUser
          .IsPublicUser = V34toV54.Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
          .IsBoxAdmin = V34toV54.Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

          With .ServerSetting
            '«Êİ»²Ù°Ù
            With .FunctionLimit
              .IsEnablePrint = V34toV54.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
              .IsEnableScan = V34toV54.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
              .IsEnableFaxSend = V34toV54.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
              .IsEnableCopy = V34toV54.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
              .IsEnablePrintSend = V34toV54.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
              .IsEnableBox = V34toV54.Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)
              ' These two members are already Booleans in V34 and are copied unchanged.
              .IsEnableAddressManualInput = source.AuthMode.ServerSetting.FunctionLimit.IsEnableAddressManualInput
              .IsEnableScanToUsb = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScanToUsb
              '2012/10/03 ddÎóôæ— ELB#10082ƒ‰ƒx‰ü@‚±‚±‚©‚çi
              If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy = True Then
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
              '2012/10/03 ddÎóôæ— ELB#10082ƒ‰ƒx‰ü@‚±‚±‚Ü‚Å
            End With '  With .FunctionLimit

            ' ServerType is copied here and also drives the Select below, which recognises only
            ' "ActiveDirectory", "Nds" and "Ntlm".
            .ServerType = source.AuthMode.ServerSetting.ServerType


            '–¼Ì----------------------------------------------#
            .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
            .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
            .NdsTree = source.AuthMode.ServerSetting.NdsTree
            .NdsContext = source.AuthMode.ServerSetting.NdsContext
            '-------------------------------------------------#
            .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
            .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

            '@V34I‚Ì ActiveDirectroyDomainInfoList ‚ñ@@ï«Ö
            .ActiveDirectoryDomainInfoList = New DEST.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
            For cnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
              '@V54I‚Ì ActiveDirectoryDomainInfoList ‚Ì ActiveDirectoryDomainInfo ‚Ö
              '@‚Ì¶¬
              .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(cnt), Nothing))
            Next

            ' Starts at 1 because no slot is filled yet; each branch below moves it past the slots
            ' it fills.
            WorkInfo = 1

            .AuthenticationServerInfoList = New DEST.Device.UserAuth.Parameter.CAuthenticationServerInfoList

            '@MFPmode ’l‚ÌÄİ’è
            If AuthenticationWithPassword = "Server" Then
              Select Case source.AuthMode.ServerSetting.ServerType
                Case "ActiveDirectory"
                  ' For Active Directory the default server is the default domain name, whereas
                  ' Nds and Ntlm use "1", the index of the single entry built for them.
                  .DefaultServer = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain
                  ' Slot 1 is the primary server, built from the server setting itself.
                  .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                  WorkInfo = 2
                  For cnt = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                    '@V54I‚Ì AuthenticationServerInfoList ‚Ö@add
                    '@‚Ì¶¬
                    If cnt < 19 Then
                      .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(cnt)))
                      WorkInfo = WorkInfo + 1
                    End If
                  Next

                Case "Nds"
                  .DefaultServer = "1"
                  ' Nds and Ntlm get a single real entry in slot 1, which leaves WorkInfo at 2 for
                  ' the padding.
                  .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                  WorkInfo = 2
                Case "Ntlm"
                  .DefaultServer = "1"
                  .AuthenticationServerInfoList.Add(ConvertList(source.AuthMode.ServerSetting))
                  WorkInfo = 2
              End Select
            End If

            '@V34I‚ÌØİÀŞİ‚»‚Ì‘¼‚É‚ÍA•s«İ‚ª“ü‚Á‚Ä‚¢‚é
            '@’l‚ª‚È‚¢ê‡‚É‚Í–¢“o˜^’l‚ğ¶¬
            If WorkInfo <= 20 Then
              For cnt = WorkInfo To 20
                Dim WorkInfo2 As New DEST.Device.UserAuth.Parameter.CAuthenticationServerInfo
                WorkInfo2.Index = cnt.ToString
                '@V54I‚Ì AuthenticationServerInfoList ‚Ö@add
                .AuthenticationServerInfoList.Add(WorkInfo2)
              Next
            End If

            ''‘¦Ø¯¸“à Afor ‚Ü‚ÅíœÄŞÚ°À‚ÌÆÖAì¬–¢’Bê‚Ì–‚ÌÀ²İÃŞ¯¸‚ğ‰Áü ‚±‚±‚Ü‚ÅB

          End With '  with .ServerSetting

        End With '  with .AuthMode

        '“¯Š´Ö˜
        With .TrackMode
          .TrackType = source.TrackMode.TrackType
        End With '  With .TracMode

        'ŒöŠJ­ÈŞ¼Ş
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

          'Í°À‚ÌÁÛÑ
          With .FunctionLimit
            .IsEnablePrint = V34toV54.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
            .IsEnableScan = V34toV54.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
            .IsEnablePrintSend = V34toV54.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
            .IsEnableCopy = V34toV54.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
            .IsEnableFaxSend = V34toV54.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
            .IsEnableBox = V34toV54.Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)
            .IsEnableAddressManualInput = source.PublicUserSetting.FunctionLimit.IsEnableAddressManualInput
            .IsEnableScanToUsb = source.PublicUserSetting.FunctionLimit.IsEnableScanToUsb

            ' The print level is "Off" when printing is disabled. When it is enabled, the level is
            ' "All" if colour printing is allowed, else "BlackOnly" if black-and-white printing
            ' is; if neither is allowed, EnablePrint2 keeps the value it already had.
            If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then

              If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                .EnablePrint2 = "All"

              ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                .EnablePrint2 = "BlackOnly"

              End If
            Else
              .EnablePrint2 = "Off"
            End If

            ' Print-send follows the same rule as print and is driven by the same print colour
            ' flags.
            If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then

              If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                .EnablePrintSend2 = "All"

              ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                .EnablePrintSend2 = "BlackOnly"

              End If
            Else
              .EnablePrintSend2 = "Off"
            End If

            ' Scan and fax use the colour send flag instead. When enabled, the level is "All" if
            ' colour sending is allowed and "BlackOnly" otherwise, so these levels are always
            ' assigned.
            If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then

              If source.PublicUserSetting.ColorSend.IsSend = True Then
                .EnableScan2 = "All"
              Else
                .EnableScan2 = "BlackOnly"
              End If
            Else
              .EnableScan2 = "Off"
            End If

            ' Copy also depends on the print colour flags rather than on any copy-specific flag,
            ' so it can keep its old value in the same case as print.
            If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then

              If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                .EnableCopy2 = "All"

              ElseIf source.PublicUserSetting.BwPrint.IsPrint = True Then
                .EnableCopy2 = "BlackOnly"

              End If
            Else
              .EnableCopy2 = "Off"
            End If

            If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then

              If source.PublicUserSetting.ColorSend.IsSend = True Then
                .EnableFaxSend2 = "All"
              Else
                .EnableFaxSend2 = "BlackOnly"
              End If
            Else
              .EnableFaxSend2 = "Off"
            End If

          End With '  With .FunctionLimit

          'Õİ­°ÄŞü”(—LŒø1)
          With .TotalPrint
            .Limit = source.PublicUserSetting.TotalPrint.Limit
            .IsLimitOn = V34toV54.Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)

          End With '  With .TotalPrint

          ''ª°Ä° Â¨Ø¯¸
          With .BwPrint
            ' The V34 string Print read here is a separate member from the Boolean IsPrint used
            ' for the levels above.
            .IsLimitOn = V34toV54.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
            .IsPrint = V34toV54.Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
            .Limit = source.PublicUserSetting.BwPrint.Limit

          End With '  With .BwPrint

          ''ª°Ä°‚±]Ø¯¸
          With .ColorPrint
            .IsLimitOn = V34toV54.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
            .IsPrint = V34toV54.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
            .Limit = source.PublicUserSetting.ColorPrint.Limit

          End With '  With .ColorPrint

          '‘—M°ÄİÄ
          With .ColorSend
            ' This reads the string member Send, while the scan and fax levels above use the V34
            ' Boolean IsSend.
            .IsSend = V34toV54.Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)

          End With '  With .ColorSend

        End With '  With .PublicUserSetting

      End With

      Return dest

    End Function

    ''' <summary>
    ''' Active Directory ‚Ìæˆù°é‚ğˆø”‚É“n‚·
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As SRC.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, ByRef dest As DEST.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DEST.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

      ' When the ByRef destination is Nothing, a new V54 domain entry is created. Entry is copied
      ' as text here, unlike the server-list overload, which parses it into a Boolean.
      If dest Is Nothing Then
        dest = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo()
      End If
      With dest
        .Index = source.Index
        .Entry = source.Entry
        .ActiveDirectoryDomain = source.ActiveDirectoryDomain
      End With '  with dest

      Return dest

    End Function

    ''' <summary>
    ''' ServerSetting —p‚Ì°éƒvƒƒpƒeƒB¶¬ˆ—
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As SRC.Device.UserAuth.Parameter.CServerSetting) As DEST.Device.UserAuth.Parameter.CAuthenticationServerInfo

      Dim dest As New DEST.Device.UserAuth.Parameter.CAuthenticationServerInfo
      With dest

        ' Builds the slot-1 entry, taking the server name from the field that identifies the
        ' server for each type. An unknown type leaves the entry with only its default values and
        ' skips the edit-flag change.
        Select Case source.ServerType

          Case "ActiveDirectory"
            .Index = "1"
            .IsEntryInfo = True
            .ServerName = source.ActiveDirectoryDomain
            .ServerType = "ActiveDirectory"
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            ' EditFlag is a property passed ByRef, so VB copies it in and writes the possibly
            ' changed value back.
            SetEditFlag(.EditFlag)

          Case "Nds"
            .Index = "1"
            .IsEntryInfo = True
            .ServerType = "Nds"
            .ServerName = source.NdsTree
            .NdsInfo.NdsTree = source.NdsTree
            .NdsInfo.NdsContext = source.NdsContext
            SetEditFlag(.EditFlag)

          Case "Ntlm"
            .Index = "1"
            .IsEntryInfo = True
            .ServerType = "Ntlm"
            .ServerName = source.NtlmDomain
            .NtlmInfo.NtlmDomain = source.NtlmDomain
            SetEditFlag(.EditFlag)

        End Select

      End With
      Return dest

    End Function

    ''' <summary>
    ''' AuthenticationServerInfo ‚Ö‚Ì·‚µ‘Ö‚¦
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As SRC.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo) As DEST.Device.UserAuth.Parameter.CAuthenticationServerInfo

      Dim Result As New DEST.Device.UserAuth.Parameter.CAuthenticationServerInfo
      With Result

        ' Index comes from the V34 entry, not from the slot position that ConvertItem counts with
        ' WorkInfo.
        .Index = source.Index
        ' Entry text becomes a Boolean, and empty text gives False.
        .IsEntryInfo = V34toV54.Common.CCommon.ChengeBoolean(source.Entry)
        .ServerType = "ActiveDirectory"
        .ServerName = source.ActiveDirectoryDomain
        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
        SetEditFlag(.EditFlag)

      End With

      ' Assigning to the function name sets the return value, with the same effect as Return.
      ConvertList = Result

    End Function

    ''' <summary>
    ''' EditFlag ‚Ì’uŠ·i 34 ‚Ì¨Ø¯¸ÌŞ×ÌŞ°Ìllegal‚Ì‚½‚ßj
    ''' </summary>
    ''' <param name="enmEditFlag"></param>
    ''' <remarks></remarks>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DEST.Device.Common.CEnumDefine.EEditFlag)

      ' Only Registered is rewritten, to Modified; every other flag, including Appended and
      ' Deleted, is left as it is.
      Select Case enmEditFlag
        Case DEST.Device.Common.CEnumDefine.EEditFlag.Registered
          enmEditFlag = DEST.Device.Common.CEnumDefine.EEditFlag.Modified
      End Select

    End Sub

  End Class
End Namespace
