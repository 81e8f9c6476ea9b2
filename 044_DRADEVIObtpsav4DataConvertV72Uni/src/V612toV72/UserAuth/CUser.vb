' Converts user authentication records from the V612 data model into the V72 model.
' CreateCollection builds a new V72 collection from every source user, while MoveCollection
' overwrites existing destination users flagged Added or Edited, pairing them in order with source
' users flagged NotRegistered, Appended or Modified. Both send each user through ConvertItem,
' which builds the settings with ConvertAuthUserSetting, copies card data, and rebuilds the
' counters with ConvertTypeCounter and ConvertSizeCounter. IsMonochrome only changes how the copy,
' print and print-send permission strings are carried over.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter
Imports V612_Common = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common
Imports V612_UserAuth = DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth
Imports V72_UserAuth = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth


Namespace V612toV72.UserAuth
  Public Class CUser

    ''' <summary>
    ''' Passes Nothing as the destination, so ConvertItem allocates a fresh V72 user for each source
    ''' item. A Nothing source item makes ConvertItem return Nothing, which is then added to the
    ''' list as is.
    ''' </summary>
    Public Shared Function CreateCollection(sourceList As V612_UserAuth.CUserInfoCollection, oAppOption As CAppOption, IsMonochrome As Boolean) As V72_UserAuth.CUserInfoCollection
      Dim destList As New V72_UserAuth.CUserInfoCollection()
      Dim oldItem As V612_UserAuth.CUserInfo
      For Each oldItem In sourceList
        destList.Add(ConvertItem(oldItem, Nothing, oAppOption, IsMonochrome))
      Next
      Return destList
    End Function

    ''' <summary>
    ''' Overwrites destination users in place and returns how many were overwritten. Example: with
    ''' intStartIndex 2, destination items 2 Added, 3 neither flag and 4 Edited give slots [2, 4].
    ''' Source flags Modified, other, Appended, Appended then fill slot 2 from the first item and
    ''' slot 4 from the third. The fourth item hits the Exit For, so the result is 2. When
    ''' intStartIndex is at or past Count, the result is 0.
    ''' </summary>
    Public Shared Function MoveCollection(sourceList As V612_UserAuth.CUserInfoCollection, ByRef destList As V72_UserAuth.CUserInfoCollection, intStartIndex As Integer, oAppOption As CAppOption, IsMonochrome As Boolean) As Integer
      Dim oldItem As V612_UserAuth.CUserInfo
      Dim intToCheckItemArray() As Integer = Nothing
      Dim intToCheckCount As Integer = 0
      Dim i, intToCheckIndex, intProcessCount As Integer
      With destList

        'edit flagが"変更(Edited)"または"追加(Added)"のユーザー情報が変換対象
        If intStartIndex < .Count Then
          For i = intStartIndex To .Count - 1
            Select Case .Item(i).EditFlag
              Case CEnumDefine.EEditFlag.Added,
                   CEnumDefine.EEditFlag.Edited
                ' Grows the array by one element per qualifying destination index, keeping the
                ' indexes already stored.
                ReDim Preserve intToCheckItemArray(intToCheckCount)
                intToCheckItemArray(intToCheckCount) = i
                intToCheckCount += 1
            End Select
          Next

          intToCheckIndex = 0
          If intToCheckCount > 0 Then
            For Each oldItem In sourceList
              Select Case oldItem.EditFlag
                Case V612_Common.CEnumDefine.EEditFlag.NotRegistered,
                     V612_Common.CEnumDefine.EEditFlag.Appended,
                     V612_Common.CEnumDefine.EEditFlag.Modified
                  ' Stops once every collected slot has been filled, so intToCheckItemArray is
                  ' never indexed past its last element and any remaining source users are
                  ' ignored.
                  If intToCheckIndex >= intToCheckCount Then Exit For
                  ConvertItem(oldItem, .Item(intToCheckItemArray(intToCheckIndex)), oAppOption, IsMonochrome)
                  intToCheckIndex += 1
              End Select
            Next
          End If
        End If
        ' The pairing counter doubles as the result; it stays 0 when no destination item qualified
        ' or no source item matched.
        intProcessCount = intToCheckIndex
      End With

      Return intProcessCount
    End Function

    ''' <summary>
    ''' Returns Nothing for a Nothing source; otherwise it fills the given destination or a new one.
    ''' AuthUserSetting is always replaced by a newly built object, because Nothing is passed to
    ''' ConvertAuthUserSetting, so earlier settings on a reused dest are discarded.
    ''' </summary>
    Public Shared Function ConvertItem(source As V612_UserAuth.CUserInfo, dest As V72_UserAuth.CUserInfo, oAppOption As CAppOption, IsMonochrome As Boolean) As V72_UserAuth.CUserInfo
      If source Is Nothing Then Return Nothing
      If dest Is Nothing Then
        dest = New V72_UserAuth.CUserInfo
      End If

      With dest
        .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

        If Not source.UserAuthData Is Nothing Then
          With .UserAuthData
            ' Only card authentication data is carried over. For any other method,
            ' dest.UserAuthData keeps whatever it already held.
            If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
              .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
              .AuthNo = source.UserAuthData.AuthNo
              .AuthDataSize = source.UserAuthData.AuthDataSize
              .AuthData = source.UserAuthData.AuthData
              .CardType = source.UserAuthData.CardType
              ' The card data is written into the setting created just above. It must come after
              ' that assignment, which would otherwise replace it.
              dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
            End If
          End With
        End If

        If Not source.AuthCounter Is Nothing Then
          ' A new counter object replaces any existing one, and each list is rebuilt from the
          ' source, so old destination counts are never merged in. A list loop runs zero times
          ' when its source list is empty.
          .AuthCounter = New CAuthCounter
          With .AuthCounter
            .AuthNo = source.AuthCounter.AuthNo
            .UserType = source.AuthCounter.UserType

            Dim i As Integer = 0
            .TotalCounterList = New CTypeCounterCollection
            For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
              .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
            Next
            .CopyCounterList = New CTypeCounterCollection
            For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
              .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
            Next
            .PrintCounterList = New CTypeCounterCollection
            For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
              .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
            Next
            .ScanFaxCounterList = New CTypeCounterCollection
            For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
              .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
            Next

            .TotalSizeCounterList = New CSizeCounterCollection
            For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
              .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
            Next

          End With
        End If

        '2017/07/28 差分：V70.0.1で作成した場合、差分えくすぽ取り込みでユーザー詳細の参照ユーザー権限が表示されない問題対応
        '参照ユーザー権限
        With .AuthUserSetting.ReferLicence.ReferLevelSetting
          ' ConvertAuthUserSetting does not copy ReferLicence, so the refer level and its enable
          ' flag are copied here onto the freshly built setting.
          .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
          .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
        End With

        With .AuthUserSetting.ReferLicence.ReferGroupSetting
          ' Appends twenty default groups numbered "1" to "20" to the new setting's group list.
          ' Nothing from the source group list is copied.
          For i As Integer = 1 To 20
            Dim oUserReferLicenceGroup As New CUserReferLicenceGroup()
            oUserReferLicenceGroup.ReferGroupNo = i.ToString
            .ReferGroupList.Add(oUserReferLicenceGroup)
          Next
        End With
        '2017/07/28 差分：V70.0.1で作成した場合、差分えくすぽ取り込みでユーザー詳細の参照ユーザー権限が表示されない問題対応

        .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        ' Copied unchanged, alongside the edit flag mapped through CCommon.GetEditFlag on the line
        ' above.
        .IsExecuteCounterClear = source.IsExecuteCounterClear

      End With

      Return dest
    End Function


    ''' <summary>
    ''' Copies the V612 settings field by field. source is dereferenced without a check, so it must
    ''' not be Nothing. dest is ByRef, so a caller's Nothing variable receives the object created
    ''' here.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(source As V612_UserAuth.Parameter.CAuthUserSetting, ByRef dest As CAuthUserSetting, oAppOption As CAppOption, IsMonochrome As Boolean) As CAuthUserSetting
      If dest Is Nothing Then dest = New CAuthUserSetting
      With dest
        .AuthNo = source.AuthNo
        .UserType = source.UserType
        .Address = source.Address
        .UserName = source.UserName
        .OverWritePassword = source.OverWritePassword
        .Password = source.Password
        .TargetTrackType = source.TargetTrackType
        .TrackID = source.TrackID
        .TrackName = source.TrackName
        .IconID = source.IconID
        .AccountStop = source.AccountStop

        With .TotalPrint
          .Limit = source.TotalPrint.Limit
          .IsLimitOn = source.TotalPrint.IsLimitOn
        End With

        With .BwPrint
          .IsLimitOn = source.BwPrint.IsLimitOn
          .IsPrint = source.BwPrint.IsPrint
          .Limit = source.BwPrint.Limit
        End With

        With .ColorPrint
          .IsLimitOn = source.ColorPrint.IsLimitOn
          .IsPrint = source.ColorPrint.IsPrint
          .Limit = source.ColorPrint.Limit
        End With

        .ColorSend.IsSend = source.ColorSend.IsSend

        With .FunctionLimit
          .IsEnablePrint = source.FunctionLimit.IsEnablePrint
          .IsEnableScan = source.FunctionLimit.IsEnableScan
          .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
          .IsEnableCopy = source.FunctionLimit.IsEnableCopy
          .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
          .IsEnableBox = source.FunctionLimit.IsEnableBox
          .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
          .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
          .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
          .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
          .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
          .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
          .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
          .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
          ' On colour devices the three permission strings are copied verbatim.
          If Not IsMonochrome Then
            .EnableCopy2 = source.FunctionLimit.EnableCopy2
            .EnablePrint2 = source.FunctionLimit.EnablePrint2
            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
          Else
            ' On monochrome devices a "BlackOnly" value becomes "All", and any other value passes
            ' through. For example, EnableCopy2 "BlackOnly" becomes "All", while "None" stays
            ' "None". The same rule applies to print and print-send.
            If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
              .EnableCopy2 = "All"
            Else
              .EnableCopy2 = source.FunctionLimit.EnableCopy2
            End If
            If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
              .EnablePrint2 = "All"
            Else
              .EnablePrint2 = source.FunctionLimit.EnablePrint2
            End If
            If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
              .EnablePrintSend2 = "All"
            Else
              .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
            End If
          End If

          ' Scan and fax-send permissions are copied the same way whatever the value of
          ' IsMonochrome.
          .EnableScan2 = source.FunctionLimit.EnableScan2
          .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
        End With

        With .BoxNumberLimit
          .IsLimitOn = source.BoxNumberLimit.IsLimitOn
          .Limit = source.BoxNumberLimit.Limit
          .LimitOn = source.BoxNumberLimit.LimitOn
          .LimitValue = source.BoxNumberLimit.LimitValue
        End With

      End With

      Return dest
    End Function

    ''' <summary>
    ''' Copies the counter type and count. Because dest is ByRef, a Nothing argument is replaced by
    ''' a new counter that the caller also receives.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(source As V612_UserAuth.Parameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
      If dest Is Nothing Then dest = New CTypeCounter
      With dest
        .CounterType = source.CounterType
        .Count = source.Count
      End With
      Return dest
    End Function

    ''' <summary>
    ''' Same pattern as ConvertTypeCounter, carrying the size code and count into a new or given
    ''' CSizeCounter.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(source As V612_UserAuth.Parameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
      If dest Is Nothing Then dest = New CSizeCounter
      With dest
        .SizeCode = source.SizeCode
        .Count = source.Count
      End With
      Return dest
    End Function
  End Class
End Namespace
