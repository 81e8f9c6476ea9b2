' Converts a V31 user-authentication setting object into its V53 form, copying the common,
' auth-mode, server, track and public-user settings field by field. ConvertItem is the entry
' point: it fills or creates dest and calls the ConvertList overloads to build the domain list and
' the authentication server list. Source string flags become booleans through
' Common.CCommon.ChengeBoolean. The newer "All"/"BlackOnly"/"Off" fields are derived from the
' source's Is* flags, combined with its color and black-and-white settings. The server list holds
' the primary server, then up to 19 Active Directory domains, then blank entries padded out to
' index 20.
Option Explicit On
Imports DRADEVIO.bt.psa.v3

Namespace V31toV53.UserAuth
  Public Class CAuthSetting

    ''' <summary>
    ''' ユーザ認証情報を設定
    ''' </summary>
    ''' <param name="source">元データ</param>
    ''' <param name="dest">設定先データ</param>
    ''' <returns>設定後データ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV31.Device.UserAuth.CAuthSetting, ByRef dest As DataObjectV53.Device.UserAuth.CAuthSetting) As DataObjectV53.Device.UserAuth.CAuthSetting
      ' Shared by the domain copy loop, the Active Directory server loop and the padding loop;
      ' each For sets it afresh, so its starting value only matters as a declaration.
      Dim i As Integer = 0

      ' Because dest is ByRef, a newly created object also goes back to the caller through the
      ' argument, as well as being returned. source is not checked for Nothing, and all of its
      ' nested objects are dereferenced below.
      If dest Is Nothing Then
        dest = New DataObjectV53.Device.UserAuth.CAuthSetting
      End If
      With dest
        ' EditFlag is mapped through Common.CCommon.GetEditFlag rather than copied, since the V31
        ' and V53 flag types are converted by that helper.
        .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        With .CommonMode
          .LimitAction = source.CommonMode.LimitAction
          .IsNoAuthPrintOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPrintOn)
          .IsNoAuthPullScanOn = Common.CCommon.ChengeBoolean(source.CommonMode.NoAuthPullScanOn)
        End With
        ' AuthType is kept in a local for the Select Case further down, inside the ServerSetting
        ' block, which decides whether any real server entries are built.
        Dim AuthType As String
        With .AuthMode
          AuthType = source.AuthMode.AuthType
          .AuthType = source.AuthMode.AuthType
          .IsListOn = Common.CCommon.ChengeBoolean(source.AuthMode.ListOn)
          .AssignedAuthUser = source.AuthMode.AssignedAuthUser
          .IsPublicUser = Common.CCommon.ChengeBoolean(source.AuthMode.PublicUser)
          .IsBoxAdmin = Common.CCommon.ChengeBoolean(source.AuthMode.BoxAdmin)

          '-------------------------------------------------------------------------------------
          ' サーバー設定
          '-------------------------------------------------------------------------------------
          With .ServerSetting
            With .FunctionLimit
              .IsEnablePrint = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrint)
              .IsEnableScan = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableScan)
              .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
              .IsEnableCopy = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableCopy)
              .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnablePrintSend)
              .IsEnableBox = Common.CCommon.ChengeBoolean(source.AuthMode.ServerSetting.FunctionLimit.EnableBox)

              ' These server-level "2" fields are read from the source's boolean Is* properties,
              ' not from the string flags converted just above. They only take "All" or "Off",
              ' never "BlackOnly", and Box has no such field.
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


            End With
            ' Server type, domain, tree, context and password settings are copied unchanged, so
            ' the ServerType string read below is the same one stored here.
            .ServerType = source.AuthMode.ServerSetting.ServerType
            .ActiveDirectoryDomain = source.AuthMode.ServerSetting.ActiveDirectoryDomain
            .NtlmDomain = source.AuthMode.ServerSetting.NtlmDomain
            .NdsTree = source.AuthMode.ServerSetting.NdsTree
            .NdsContext = source.AuthMode.ServerSetting.NdsContext
            .AuthenticationWithPassword = source.AuthMode.ServerSetting.AuthenticationWithPassword
            .DefaultActiveDirectoryDomain = source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

            '-------------------------------------------------------------------------------------
            ' Activedirectory Domain Name 設定
            '-------------------------------------------------------------------------------------
            .ActiveDirectoryDomainInfoList = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfoList
            ' nSettingNum is the first index number that the padding loop will use. It is set to 1
            ' when no server entry exists, 2 after the primary server, and raised by one for each
            ' Active Directory domain added.
            Dim nSettingNum As Integer = 0

            ' Every source domain is copied here, with no cap, unlike the server list below.
            ' Passing Nothing makes the two-argument ConvertList create a fresh object for each
            ' item.
            For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
              .ActiveDirectoryDomainInfoList.Add(ConvertList( _
                    source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i), Nothing))
            Next

            ' At 1, the padding starts at index 1. This is what remains when AuthType is not
            ' "Server" or ServerType matches none of the three cases, which leaves DefaultServer
            ' untouched.
            nSettingNum = 1
            '-------------------------------------------------------------------------------------
            ' Server Name List 設定
            '-------------------------------------------------------------------------------------
            .AuthenticationServerInfoList = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfoList

            Select Case AuthType
              Case "Server"
                Select Case source.AuthMode.ServerSetting.ServerType
                  Case "ActiveDirectory"

                    '-------------------------------------------------------------------------------------
                    ' DefaultServer 設定
                    '-------------------------------------------------------------------------------------
                    .DefaultServer = _
                      source.AuthMode.ServerSetting.DefaultActiveDirectoryDomain

                    ' Unlike Nds and Ntlm, the default server here is the default domain name
                    ' rather than "1". The primary entry from the single-argument overload always
                    ' carries Index "1".
                    .AuthenticationServerInfoList.Add(ConvertList( _
                      source.AuthMode.ServerSetting))
                    nSettingNum = 2

                    ' The i < 19 test caps the extra domains at 19, so together with the primary
                    ' entry there are at most 20 real entries. For example, 25 domains add 19
                    ' entries, nSettingNum ends at 21, and no padding is added. These entries keep
                    ' their source Index, so nSettingNum only counts them.
                    For i = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
                      '必要分しか設定しない
                      If i < 19 Then
                        .AuthenticationServerInfoList.Add(ConvertList( _
                          source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Item(i)))
                        nSettingNum += 1
                      End If
                    Next

                  Case "Nds"

                    '-------------------------------------------------------------------------------------
                    ' DefaultServer 設定
                    '-------------------------------------------------------------------------------------
                    ' DefaultServer = 1 ""固定
                    .DefaultServer = "1"

                    ' A single entry, named after NdsTree. Its Index "1" matches the DefaultServer
                    ' set just above.
                    .AuthenticationServerInfoList.Add(ConvertList( _
                      source.AuthMode.ServerSetting))
                    nSettingNum = 2

                  Case "Ntlm"

                    '-------------------------------------------------------------------------------------
                    ' DefaultServer 設定
                    '-------------------------------------------------------------------------------------
                    ' DefaultServer = 1 ""固定
                    .DefaultServer = "1"

                    ' A single entry, named after NtlmDomain. Its Index "1" matches the
                    ' DefaultServer set just above.
                    .AuthenticationServerInfoList.Add(ConvertList( _
                      source.AuthMode.ServerSetting))
                    nSettingNum = 2

                End Select

            End Select

            '-------------------------------------------------------------------------------------
            ' 残りEntryInfo(False)作成
            '-------------------------------------------------------------------------------------
            If nSettingNum <= 20 Then
              Dim entryInfo As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

              ' Pads the server list with blank entries numbered from nSettingNum through 20, so
              ' the list ends at index 20. With Nds or Ntlm, nSettingNum is 2, so 19 blanks follow
              ' the one server. With ActiveDirectory and 3 domains it is 5, giving 1 + 3 + 16 = 20
              ' entries. When AuthType is not "Server", all 20 entries are blanks starting at 1.
              ' No padding is added once nSettingNum passes 20.
              For i = nSettingNum To 20
                ' A blank entry gets only its Index; every other field keeps its constructor
                ' default, so the entry is not marked as entry info.
                entryInfo = New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo
                entryInfo.Index = i.ToString
                .AuthenticationServerInfoList.Add(entryInfo)
              Next
            End If

          End With

        End With

        '-------------------------------------------------------------------------------------
        ' Device ID 設定部
        '-------------------------------------------------------------------------------------
        With .TrackMode
          ' Only TrackType is carried over from the track settings.
          .TrackType = source.TrackMode.TrackType
        End With

        '-------------------------------------------------------------------------------------
        ' user設定部
        '-------------------------------------------------------------------------------------
        With .PublicUserSetting
          'deep copyされないため再設定
          .AuthNo = source.PublicUserSetting.AuthNo
          ' Values such as Address, Password and TrackID are copied as they are, with no
          ' conversion.
          .UserType = source.PublicUserSetting.UserType
          .Address = source.PublicUserSetting.Address
          .UserName = source.PublicUserSetting.UserName
          .OverWritePassword = source.PublicUserSetting.OverWritePassword
          .Password = source.PublicUserSetting.Password
          .TargetTrackType = source.PublicUserSetting.TargetTrackType
          .TrackID = source.PublicUserSetting.TrackID
          .TrackName = source.PublicUserSetting.TrackName

          With .FunctionLimit
            ' The public user's string function flags become booleans. The "2" fields below read
            ' the source's own Is* properties, so assignment order within this block does not
            ' affect them.
            .IsEnablePrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrint)
            .IsEnableScan = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableScan)
            .IsEnablePrintSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnablePrintSend)
            .IsEnableCopy = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableCopy)
            .IsEnableFaxSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableFaxSend)
            .IsEnableBox = Common.CCommon.ChengeBoolean(source.PublicUserSetting.FunctionLimit.EnableBox)

            ' Disabled gives "Off", enabled with color print gives "All", and enabled with only
            ' black-and-white print gives "BlackOnly". When enabled with neither, EnablePrint2 is
            ' left as dest already held it.
            If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
              If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                .EnablePrint2 = "All"
              Else
                If source.PublicUserSetting.BwPrint.IsPrint = True Then
                  .EnablePrint2 = "BlackOnly"
                End If

              End If

            Else
              .EnablePrint2 = "Off"
            End If

            ' Print-send follows the same rule as print. It uses the print settings, not the send
            ' settings, to choose between "All" and "BlackOnly".
            If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then

              If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                .EnablePrintSend2 = "All"
              Else
                If source.PublicUserSetting.BwPrint.IsPrint = True Then
                  .EnablePrintSend2 = "BlackOnly"
                End If

              End If
            Else
              .EnablePrintSend2 = "Off"
            End If

            ' Scan only looks at ColorSend.IsSend, so an enabled scan without color send always
            ' becomes "BlackOnly" and the field is always assigned.
            If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
              If source.PublicUserSetting.ColorSend.IsSend = True Then
                .EnableScan2 = "All"
              Else
                .EnableScan2 = "BlackOnly"
              End If

            Else
              .EnableScan2 = "Off"
            End If

            ' Copy uses the same color-print, then black-and-white-print test as print, including
            ' leaving the field as it was when neither is set.
            If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
              If source.PublicUserSetting.ColorPrint.IsPrint = True Then
                .EnableCopy2 = "All"
              Else
                If source.PublicUserSetting.BwPrint.IsPrint = True Then
                  .EnableCopy2 = "BlackOnly"
                End If

              End If
            Else
              .EnableCopy2 = "Off"
            End If


            ' Fax send follows the scan rule, so every branch assigns a value.
            If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then

              If source.PublicUserSetting.ColorSend.IsSend = True Then
                .EnableFaxSend2 = "All"
              Else
                .EnableFaxSend2 = "BlackOnly"
              End If
            Else
              .EnableFaxSend2 = "Off"
            End If

          End With
          ' Limits are copied unchanged; only the LimitOn strings are converted.
          With .TotalPrint
            .Limit = source.PublicUserSetting.TotalPrint.Limit
            .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.TotalPrint.LimitOn)
          End With
          With .BwPrint
            ' The dest IsPrint values set here come from the string Print flags, while the "2"
            ' fields above were chosen from the source's IsPrint properties.
            .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.LimitOn)
            .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.BwPrint.Print)
            .Limit = source.PublicUserSetting.BwPrint.Limit
          End With
          With .ColorPrint
            .IsLimitOn = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.LimitOn)
            .IsPrint = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorPrint.Print)
            .Limit = source.PublicUserSetting.ColorPrint.Limit
          End With
          With .ColorSend
            .IsSend = Common.CCommon.ChengeBoolean(source.PublicUserSetting.ColorSend.Send)
          End With
        End With
      End With
      ' The returned object is the same instance that dest refers to.
      Return dest

    End Function

    ''' <summary>
    ''' Activedirectory Domain Name
    ''' </summary>
    ''' <param name="source">元データ</param>
    ''' <param name="dest">設定先データ</param>
    ''' <returns>設定後データ</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList( _
                                ByVal source As DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo, _
                                ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                                ) As DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

      ' A Nothing dest gets a new object, which is also written back through the ByRef argument.
      If dest Is Nothing Then
        dest = New DataObjectV53.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
      End If

      With dest
        .Index = source.Index
        ' Entry is copied in its V31 form, without ChengeBoolean, unlike the server-info overload
        ' that turns it into IsEntryInfo.
        .Entry = source.Entry
        .ActiveDirectoryDomain = source.ActiveDirectoryDomain
      End With

      Return dest

    End Function

    ''' <summary>
    ''' Server Setting データを AuthenticationServerInfo へ変換(対応する項目のみ)
    ''' </summary>
    ''' <param name="source">元データ</param>
    ''' <returns>AuthenticationServerInfo</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList( _
                              ByVal source As DataObjectV31.Device.UserAuth.Parameter.CServerSetting _
                            ) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

      ' Always a new object. ConvertItem calls this only inside the matching ServerType branch, so
      ' a case always applies there; any other value would return an entry with only constructor
      ' defaults.
      Dim dest As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

      With dest
        Select Case source.ServerType
          Case "ActiveDirectory"
            ' The primary server always takes Index "1", which is why the Active Directory domains
            ' are capped at 19 to stay within 20 entries.
            .Index = "1"
            .IsEntryInfo = True
            .ServerName = source.ActiveDirectoryDomain
            .ServerType = "ActiveDirectory"
            .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
            ' EditFlag is a property passed ByRef, so VB copies it in and writes the result back
            ' to the entry after the call.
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
    ''' Server Setting データを AuthenticationServerInfo へ変換(対応する項目のみ)
    ''' </summary>
    ''' <param name="source">元データ</param>
    ''' <returns>AuthenticationServerInfo</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList( _
                              ByVal source As DataObjectV31.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
                            ) As DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

      ' Each call builds a separate entry that is added to the server list alongside the primary
      ' one.
      Dim dest As New DataObjectV53.Device.UserAuth.Parameter.CAuthenticationServerInfo

      With dest
        ' The Index comes from the V31 domain data, not from the entry's position in the list.
        .Index = source.Index
        ' The string Entry flag decides whether this domain counts as a used entry in the V53
        ' list.
        .IsEntryInfo = Common.CCommon.ChengeBoolean(source.Entry)
        .ServerType = "ActiveDirectory"
        .ServerName = source.ActiveDirectoryDomain
        .ActiveDirectoryInfo.ActiveDirectoryDomain = source.ActiveDirectoryDomain
        SetEditFlag(.EditFlag)
      End With

      Return dest
    End Function

    ''' <summary>
    ''' Only Modified is matched, and it is assigned Modified again, so every input value leaves the
    ''' flag as it was.
    ''' </summary>
    Private Shared Sub SetEditFlag(ByRef enmEditFlag As DataObjectV53.Device.Common.CEnumDefine.EEditFlag)


      Select Case enmEditFlag
        Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
          enmEditFlag = DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified ''V51以降Change_Bは存在しない
      End Select

    End Sub

  End Class
End Namespace
