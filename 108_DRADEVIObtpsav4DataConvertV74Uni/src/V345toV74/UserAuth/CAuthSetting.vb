' Converts V345 user-authentication settings into V74 by filling the target's nested groups in
' place: common mode, auth mode with its server setting and function limits, track mode, and
' public-user settings. Only the top-level target is created when absent; the nested groups it
' writes to must already exist. ConvertList converts one Active Directory domain entry and is
' called once for each source entry. Besides copying the boolean function limits, the code derives
' the V74 string fields named with a trailing 2. Server-side ones become "All" or "Off".
' Public-user ones also consult the colour and black-and-white print flags or the colour-send
' flag, to pick among "All", "BlackOnly" and "Off".
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth.Parameter

Namespace V345toV74.UserAuth
  ''' <summary>
  ''' [V345]の古いクラス定義から[V74]の新しいクラス定義にデータを変換する
  ''' </summary>
  ''' <remarks></remarks>
  Public Class CAuthSetting

    ''' <summary>
    ''' 単一のオブジェクトを変換する
    ''' </summary>
    ''' <param name="source">元になる情報</param>
    ''' <param name="dest">変換先のオブジェクト</param>
    ''' <returns>変換先のオブジェクト</returns>
    ''' <remarks>
    ''' 内部変数へのアクセスは外部からアクセスすることを前提に作成すること
    ''' </remarks>
    Public Shared Function ConvertItem( _
        ByVal source As DataObjectV345.Device.UserAuth.CAuthSetting, _
        ByRef dest As DataObjectV74.Device.UserAuth.CAuthSetting _
    ) As DataObjectV74.Device.UserAuth.CAuthSetting

      ' A Nothing target is replaced with a new instance through the ByRef parameter, so the
      ' caller's variable also receives it.
      If dest Is Nothing Then
        dest = New DataObjectV74.Device.UserAuth.CAuthSetting
      End If

      With dest

        ' CommonMode, AuthMode, ServerSetting, FunctionLimit, TrackMode and PublicUserSetting are
        ' written into directly and never created, so the target's constructor must supply them.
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

            ' The domain list is always replaced with a new one, so entries already on the target
            ' are discarded; source entries are then appended in their original order.
            .ActiveDirectoryDomainInfoList = New CActiveDirectoryDomainInfoList

            Dim loop2 As Int32

            For loop2 = 0 To source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList.Count - 1
              ' ConvertList returns a new V74 entry for each element, so no V345 object is shared
              ' with the result.
              .ActiveDirectoryDomainInfoList.Add(ConvertList(source.AuthMode.ServerSetting.ActiveDirectoryDomainInfoList(loop2)))
            Next

            'V53から新設
            With .FunctionLimit

              ' The boolean limits are copied as-is first; the string fields below are derived
              ' from the same source flags, so both forms stay consistent.
              .IsEnablePrint = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint

              .IsEnableScan = source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan

              .IsEnablePrintSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend

              .IsEnableCopy = source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy

              .IsEnableFaxSend = source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend

              .IsEnableBox = source.AuthMode.ServerSetting.FunctionLimit.IsEnableBox

              'IsEnableCopy()
              If source.AuthMode.ServerSetting.FunctionLimit.IsEnableCopy() = True Then
                ' On the server side each flag maps only to "All" or "Off", for example
                ' IsEnableCopy True gives EnableCopy2 = "All"; the box flag is copied but has no
                ' string counterpart.
                .EnableCopy2 = "All"
              Else
                .EnableCopy2 = "Off"
              End If

              'IsEnableScan()
              If source.AuthMode.ServerSetting.FunctionLimit.IsEnableScan() = True Then
                .EnableScan2 = "All"
              Else
                .EnableScan2 = "Off"
              End If
              'EnablePrintSend2()
              If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrintSend() = True Then
                .EnablePrintSend2 = "All"
              Else
                .EnablePrintSend2 = "Off"
              End If
              'EnableFaxSend2()
              If source.AuthMode.ServerSetting.FunctionLimit.IsEnableFaxSend = True Then
                .EnableFaxSend2 = "All"
              Else
                .EnableFaxSend2 = "Off"
              End If
              'EnablePrint2()
              If source.AuthMode.ServerSetting.FunctionLimit.IsEnablePrint = True Then
                .EnablePrint2 = "All"
              Else
                .EnablePrint2 = "Off"
              End If


            End With

          End With

        End With

          ' .TrackMode
          .TrackMode.TrackType = source.TrackMode.TrackType


          ' .PublicUserSetting
          With .PublicUserSetting

            ' Public-user fields, including the password and the print limits, are copied
            ' unchanged; the limit values are not validated.
            .AuthNo = source.PublicUserSetting.AuthNo

            .UserType = source.PublicUserSetting.UserType

            .Address = source.PublicUserSetting.Address

            .UserName = source.PublicUserSetting.UserName

            .OverWritePassword = source.PublicUserSetting.OverWritePassword

            .Password = source.PublicUserSetting.Password

            .TargetTrackType = source.PublicUserSetting.TargetTrackType

            .TrackID = source.PublicUserSetting.TrackID

            .TrackName = source.PublicUserSetting.TrackName

            .TotalPrint.Limit = source.PublicUserSetting.TotalPrint.Limit

            .TotalPrint.IsLimitOn = source.PublicUserSetting.TotalPrint.IsLimitOn

            .BwPrint.IsLimitOn = source.PublicUserSetting.BwPrint.IsLimitOn

            .BwPrint.IsPrint = source.PublicUserSetting.BwPrint.IsPrint

            .BwPrint.Limit = source.PublicUserSetting.BwPrint.Limit

            .ColorPrint.IsLimitOn = source.PublicUserSetting.ColorPrint.IsLimitOn

            .ColorPrint.IsPrint = source.PublicUserSetting.ColorPrint.IsPrint

            .ColorPrint.Limit = source.PublicUserSetting.ColorPrint.Limit

            .ColorSend.IsSend = source.PublicUserSetting.ColorSend.IsSend

            With .FunctionLimit
              .IsEnablePrint = source.PublicUserSetting.FunctionLimit.IsEnablePrint

              .IsEnableScan = source.PublicUserSetting.FunctionLimit.IsEnableScan

              .IsEnablePrintSend = source.PublicUserSetting.FunctionLimit.IsEnablePrintSend

              .IsEnableCopy = source.PublicUserSetting.FunctionLimit.IsEnableCopy

              .IsEnableFaxSend = source.PublicUserSetting.FunctionLimit.IsEnableFaxSend

              .IsEnableBox = source.PublicUserSetting.FunctionLimit.IsEnableBox

              'V74から新設
              If source.PublicUserSetting.FunctionLimit.IsEnablePrint = True Then
                ' With print enabled, colour print gives "All" and otherwise black-and-white print
                ' gives "BlackOnly", so print enabled with ColorPrint False and BwPrint True
                ' yields "BlackOnly". If neither print flag is set, EnablePrint2 is not assigned
                ' and keeps the target's existing value.
                If source.PublicUserSetting.ColorPrint.IsPrint Then
                  .EnablePrint2 = "All"
                ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                  .EnablePrint2 = "BlackOnly"
                End If
              Else
                .EnablePrint2 = "Off"
              End If
              If source.PublicUserSetting.FunctionLimit.IsEnablePrintSend = True Then
                ' Print-send follows the same rule as print and reads the same print flags, so it
                ' too is left unassigned when neither print flag is set.
                If source.PublicUserSetting.ColorPrint.IsPrint Then
                  .EnablePrintSend2 = "All"
                ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                  .EnablePrintSend2 = "BlackOnly"
                End If
              Else
                .EnablePrintSend2 = "Off"
              End If
              If source.PublicUserSetting.FunctionLimit.IsEnableScan = True Then
                ' Scan reads the colour-send flag rather than the print flags: enabled with
                ' ColorSend True gives "All", and enabled otherwise gives "BlackOnly", so it is
                ' always assigned.
                .EnableScan2 = If(source.PublicUserSetting.ColorSend.IsSend, "All", "BlackOnly")
              Else
                .EnableScan2 = "Off"
              End If
              If source.PublicUserSetting.FunctionLimit.IsEnableCopy = True Then
                ' Copy uses the print flags like print does, and also keeps its previous value
                ' when it is enabled but neither colour nor black-and-white print is set.
                If source.PublicUserSetting.ColorPrint.IsPrint Then
                  .EnableCopy2 = "All"
                ElseIf source.PublicUserSetting.BwPrint.IsPrint Then
                  .EnableCopy2 = "BlackOnly"
                End If
              Else
                .EnableCopy2 = "Off"
              End If
              If source.PublicUserSetting.FunctionLimit.IsEnableFaxSend = True Then
                ' Fax send follows the scan rule and is decided by the colour-send flag alone.
                .EnableFaxSend2 = If(source.PublicUserSetting.ColorSend.IsSend, "All", "BlackOnly")
              Else
                .EnableFaxSend2 = "Off"
              End If


            End With

          End With

      End With

      ' The same object that was filled is returned, whether the caller passed it in or it was
      ' created above.
      Return (dest)

    End Function

    ''' <summary>
    ''' CActiveDirectoryDomainInfoListに値を設定する
    ''' </summary>
    ''' <param name="source">元になる情報</param>
    ''' <returns>変換先のオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList( _
        ByVal source As DataObjectV345.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo _
    ) As DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo

      ' Builds a new V74 entry from Index, Entry and the domain name; the source entry must not be
      ' Nothing, since its fields are read unchecked.
      Dim _V53MasterData As New DataObjectV74.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
      With _V53MasterData
        .Index = source.Index
        .Entry = source.Entry
        .ActiveDirectoryDomain = source.ActiveDirectoryDomain
      End With

      Return _V53MasterData

    End Function

  End Class
End Namespace
