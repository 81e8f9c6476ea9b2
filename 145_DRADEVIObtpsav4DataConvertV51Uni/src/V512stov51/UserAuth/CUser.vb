' Converts user-authentication records from the V512s data objects into V51 data objects, one
' record at a time or as a whole collection. CreateCollection builds a new V51 record for each
' source record. MoveCollection instead writes edited source records into existing destination
' slots whose edit flag marks them as appended or modified. Both paths go through ConvertItem.
' ConvertItem hands the shared settings to ConvertAuthUserSetting and the per-entry counters to
' ConvertTypeCounter and ConvertSizeCounter. Every converter creates its target object when it is
' given Nothing, so callers can either reuse an object or let one be built.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V512stov51.Common.CCommon

Namespace V512stov51.UserAuth

   Public Class CUser

      ''' <summary>
      ''' Builds a brand-new V51 collection with one entry per source record, in source order; an
      ''' empty source gives an empty collection.
      ''' </summary>
      Public Shared Function CreateCollection(ByVal sourceList As DataObjectV512s.Device.UserAuth.CUserInfoCollection) As DataObjectV51.Device.UserAuth.CUserInfoCollection
         Dim ConvertList As New DataObjectV51.Device.UserAuth.CUserInfoCollection()

         For Each dataItem As DataObjectV512s.Device.UserAuth.CUserInfo In sourceList
            ' Passing Nothing as the destination makes ConvertItem create a fresh record, so no
            ' destination objects are shared; a Nothing source entry is added as Nothing.
            ConvertList.Add(ConvertItem(dataItem, Nothing))
         Next

         Return ConvertList

      End Function

      ''' <summary>
      ''' Overwrites edited destination records in place and returns how many were written. For
      ''' example, if destList has 5 items and intStartIndex is 2, and items 2 and 4 are Appended or
      ''' Modified, the slots become [2, 4]. The first two source records flagged Appended, Modified
      ''' or Deleted are then converted into items 2 and 4, and the result is 2.
      ''' </summary>
      Public Shared Function MoveCollection(ByVal sourceList As DataObjectV512s.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV51.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer) As Integer
         ' Holds destination indexes of reusable slots; starts as Nothing and grows by one element
         ' per match through ReDim Preserve, while intListCount tracks its length.
         Dim arrListEditData() As Integer = Nothing
         Dim intListCount As Integer = 0
         Dim intEditCount As Integer = 0
         ' When intStartIndex is at or beyond destList.Count, nothing is scanned and 0 is
         ' returned.
         With destList
            ' Edit 完了ﾘｽﾄ以外を抽出し、顧客変更リストを作成
            If intStartIndex < .Count Then
               For intIndex As Integer = intStartIndex To .Count - 1
                  ' Only Appended or Modified destination entries count as slots; every other flag
                  ' value is skipped.
                  Select Case .Item(intIndex).EditFlag
                     Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
                        ReDim Preserve arrListEditData(intListCount)
                        arrListEditData(intListCount) = intIndex
                        intListCount += 1
                     Case Else
                        Continue For
                  End Select
               Next intIndex

               ' 顧客変更リストから編集を行う
               If intListCount > 0 Then
                  ' Edited source items beyond the collected slots are not moved.
                  For Each dataItem As DataObjectV512s.Device.UserAuth.CUserInfo In sourceList
                     ' Source records are matched to slots strictly in order, and a Deleted source
                     ' record also takes a slot.
                     Select Case dataItem.EditFlag
                        Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended, _
                        DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified, _
                        DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Deleted
                           ' Stops as soon as every collected slot has been filled, so
                           ' intEditCount never exceeds intListCount.
                           If intEditCount >= intListCount Then Exit For
                           ' ConvertItem writes into the existing destination object, so the
                           ' collection keeps the same item references and only their contents
                           ' change.
                           ConvertItem(dataItem, .Item(arrListEditData(intEditCount)))
                           intEditCount += 1
                     End Select
                  Next
               End If
            End If
         End With

         ' Equals the number of slots filled, which is the smaller of the slot count and the
         ' number of edited source records.
         Return intEditCount

      End Function

      ''' <summary>
      ''' Copies one V512s user record into a V51 record and returns that record; the returned
      ''' object is dest itself when dest was supplied.
      ''' </summary>
      Public Shared Function ConvertItem(ByVal source As DataObjectV512s.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV51.Device.UserAuth.CUserInfo) As DataObjectV51.Device.UserAuth.CUserInfo
         ' A missing source yields Nothing, and dest is left untouched.
         If source Is Nothing Then
            Return Nothing
         End If

         ' Only a missing dest gets a new object; a supplied dest is updated field by field.
         If dest Is Nothing Then
            dest = New DataObjectV51.Device.UserAuth.CUserInfo()
         End If
         ' AuthUserSetting is replaced first with a newly built object, because the CardAuthData
         ' copy and the refer-licence writes below target that object and would otherwise be lost.
         With dest

            ''Common
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing)

            'ShareData
            If Not source.UserAuthData Is Nothing Then
               With .UserAuthData
                  ' Card data is copied only when the method equals "CardAuth"; for any other
                  ' method the destination's UserAuthData fields stay as they were.
                  If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                     .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                     .AuthNo = source.UserAuthData.AuthNo
                     .AuthDataSize = source.UserAuthData.AuthDataSize
                     .AuthData = source.UserAuthData.AuthData
                     .CardType = source.UserAuthData.CardType

                     ' Writes into the AuthUserSetting that was just rebuilt above, not into any
                     ' earlier one.
                     dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                  End If
               End With

            End If

            'AuthCounter
            If (Not source.AuthCounter Is Nothing) Then
               ' A new AuthCounter replaces any existing one, so counters from a reused dest do
               ' not survive.
               .AuthCounter = New DataObjectV51.Device.UserAuth.Parameter.CAuthCounter()
               Dim index As Integer = 0
               With .AuthCounter
                  .AuthNo = source.AuthCounter.AuthNo
                  .UserType = source.AuthCounter.UserType

                  'TotalCounterList
                  index = 0
                  ' Each counter list is rebuilt empty and then filled with new converted entries,
                  ' keeping the source order and count; the size list does the same through
                  ' ConvertSizeCounter.
                  .TotalCounterList = New DataObjectV51.Device.UserAuth.Parameter.CTypeCounterCollection()
                  For index = 0 To source.AuthCounter.TotalCounterList.Count - 1
                     .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(index), Nothing))
                  Next

                  'CopyCounterList
                  .CopyCounterList = New DataObjectV51.Device.UserAuth.Parameter.CTypeCounterCollection()
                  For index = 0 To source.AuthCounter.CopyCounterList.Count - 1
                     .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(index), Nothing))
                  Next

                  'PrintCounterList
                  .PrintCounterList = New DataObjectV51.Device.UserAuth.Parameter.CTypeCounterCollection()
                  For index = 0 To source.AuthCounter.PrintCounterList.Count - 1
                     .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(index), Nothing))
                  Next

                  'ScanFaxCounterList
                  .ScanFaxCounterList = New DataObjectV51.Device.UserAuth.Parameter.CTypeCounterCollection()
                  For index = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                     .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(index), Nothing))
                  Next

                  'TotalSizeCounterList
                  .TotalSizeCounterList = New DataObjectV51.Device.UserAuth.Parameter.CSizeCounterCollection()
                  For index = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                     .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(index), Nothing))
                  Next

               End With

               'ReferLevelSetting
               With .AuthUserSetting.ReferLicence.ReferLevelSetting
                  ' The refer-level and refer-group settings are written only inside the
                  ' AuthCounter branch, so they are set only when the source has an AuthCounter.
                  .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                  .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
               End With

               'ReferGroupSetting
               With .AuthUserSetting.ReferLicence.ReferGroupSetting
                  Dim itemGroup As DataObjectV51.Device.UserAuth.Parameter.CUserReferLicenceGroup
                  ' Appends twenty groups to the existing ReferGroupList, numbered 1 through 20.
                  For index = 1 To 20
                     itemGroup = New DataObjectV51.Device.UserAuth.Parameter.CUserReferLicenceGroup()
                     ' The group number is stored as text, so index 7 becomes "7".
                     itemGroup.ReferGroupNo = index.ToString()
                     .ReferGroupList.Add(itemGroup)

                  Next

               End With
            End If

            'Other
            .EditFlag = GetEditFlag(source.EditFlag)  'GetEditFlag
            .IsExecuteCounterClear = source.IsExecuteCounterClear  'IsExecuteCounterClear
         End With
         ' Returns the record that was filled, which is the caller's own object when one was
         ' passed in.
         Return dest
      End Function

      ''' <summary>
      ''' Copies the shared user settings and derives the V51 per-function modes ("All",
      ''' "BlackOnly", "Off") from the source's enable flags and its colour and black-and-white
      ''' permissions.
      ''' </summary>
      Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As DataObjectV51.Device.UserAuth.Parameter.CAuthUserSetting) _
                                                  As DataObjectV51.Device.UserAuth.Parameter.CAuthUserSetting

         ' dest is ByRef, so when a variable holding Nothing is passed, the caller's variable
         ' receives the new object.
         If (dest Is Nothing) Then
            dest = New DataObjectV51.Device.UserAuth.Parameter.CAuthUserSetting()
         End If
         With dest
            ' source must not be Nothing; reading its members would throw a
            ' NullReferenceException.
            .AuthNo = source.AuthNo
            .UserType = source.UserType
            .Address = source.Address
            .UserName = source.UserName
            .OverWritePassword = source.OverWritePassword

            .Password = source.Password
            .TargetTrackType = source.TargetTrackType
            .TrackID = source.TrackID
            ' TrackName is copied before SynchronizedTrack is derived from it: a non-empty name
            ' gives "On", and a null or empty name gives "Off".
            .TrackName = source.TrackName

            .IconID = source.IconID

            ' Set SynchronizedTrack
            If Not String.IsNullOrEmpty(.TrackName) Then
               ' On
               .SynchronizedTrack = "On"
            Else
               ' Off
               .SynchronizedTrack = "Off"
            End If

            'FunctionLimit
            With .FunctionLimit

               ' These enable flags are copied one-to-one; the mode strings below are derived
               ' values added on top of them.
               .IsEnablePrint = source.FunctionLimit.IsEnablePrint
               .IsEnableScan = source.FunctionLimit.IsEnableScan
               .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
               .IsEnableCopy = source.FunctionLimit.IsEnableCopy
               .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
               .IsEnableBox = source.FunctionLimit.IsEnableBox
               .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
               .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
               .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser     'WebBrowser

               .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice    'SPM:#2225
               .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint  'Mobile Print SPM#2386

               .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead          'IsEnableUsbRead SPM#2650

               'Print Limit
               If source.FunctionLimit.IsEnablePrint = True Then
                  ' Print mode: when printing is disabled the result is "Off". When it is enabled,
                  ' colour permission gives "All", otherwise black-and-white permission gives
                  ' "BlackOnly", otherwise it stays "Off". For example, enabled with
                  ' ColorPrint.IsPrint False and BwPrint.IsPrint True gives "BlackOnly".
                  .EnablePrint2 = "Off"
                  If source.ColorPrint.IsPrint = True Then
                     .EnablePrint2 = "All"
                  ElseIf source.BwPrint.IsPrint = True Then
                     .EnablePrint2 = "BlackOnly"
                  End If

               Else
                  ' Off
                  .EnablePrint2 = "Off"
               End If

               'Print+Send Limit
               If source.FunctionLimit.IsEnablePrintSend = True Then
                  ' Print+send follows the same rule as print, reading the same ColorPrint and
                  ' BwPrint permissions.
                  .EnablePrintSend2 = "Off"
                  If source.ColorPrint.IsPrint = True Then
                     .EnablePrintSend2 = "All"
                  ElseIf source.BwPrint.IsPrint = True Then
                     .EnablePrintSend2 = "BlackOnly"
                  End If

               Else
                  ' Off
                  .EnablePrintSend2 = "Off"
               End If


               'Scan Limit
               If source.FunctionLimit.IsEnableScan = True Then
                  'Save Black Limit
                  If source.ColorSend.IsSend = True Then
                     ' Scan reads only ColorSend.IsSend, so an enabled scan is never "Off": it is
                     ' "All" with colour send and "BlackOnly" without it.
                     .EnableScan2 = "All"
                  Else
                     .EnableScan2 = "BlackOnly"
                  End If
               Else
                  ' Off
                  .EnableScan2 = "Off"
               End If

               'Copy Limit
               If source.FunctionLimit.IsEnableCopy = True Then
                  ' Copy uses the print permissions, not the send ones, with the same "All" /
                  ' "BlackOnly" / "Off" order as print.
                  .EnableCopy2 = "Off"
                  If source.ColorPrint.IsPrint = True Then
                     .EnableCopy2 = "All"
                  ElseIf source.BwPrint.IsPrint = True Then
                     .EnableCopy2 = "BlackOnly"
                  End If

               Else
                  ' Off
                  .EnableCopy2 = "Off"
               End If

               'Fax Send Limit
               If source.FunctionLimit.IsEnableFaxSend = True Then
                  'Save Black Limit
                  If source.ColorSend.IsSend = True Then
                     ' Fax send mirrors scan: when enabled it is "All" or "BlackOnly" depending
                     ' only on ColorSend.IsSend.
                     .EnableFaxSend2 = "All"
                  Else
                     .EnableFaxSend2 = "BlackOnly"
                  End If
               Else
                  ' Off
                  .EnableFaxSend2 = "Off"
               End If

            End With

            'TotalPrint
            .TotalPrint.Limit = source.TotalPrint.Limit
            ' The totals, the colour and black-and-white limits, and the colour-send flag are
            ' copied without any transformation.
            .TotalPrint.IsLimitOn = source.TotalPrint.IsLimitOn

            'BwPrint
            With .BwPrint()
               .IsLimitOn = source.BwPrint.IsLimitOn

               .IsPrint = source.BwPrint.IsPrint
               .Limit = source.BwPrint.Limit
            End With

            'ColorPrint
            With .ColorPrint()
               .IsLimitOn = source.ColorPrint.IsLimitOn

               .IsPrint = source.ColorPrint.IsPrint
               .Limit = source.ColorPrint.Limit

            End With

            'ColorSend
            .ColorSend.IsSend = source.ColorSend.IsSend

            'BoxNumberLimit
            With .BoxNumberLimit
               ' All four box-number limit fields are carried over as they are.
               .IsLimitOn = source.BoxNumberLimit.IsLimitOn
               .Limit = source.BoxNumberLimit.Limit
               .LimitOn = source.BoxNumberLimit.LimitOn
               .LimitValue = source.BoxNumberLimit.LimitValue

            End With

         End With

         ' Returns the same object that dest now refers to.
         Return dest
      End Function

      ''' <summary>
      ''' Copies the counter type and count into dest, creating dest first when it is Nothing.
      ''' </summary>
      Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter, _
                                                 ByRef dest As DataObjectV51.Device.UserAuth.Parameter.CTypeCounter) _
                                                 As DataObjectV51.Device.UserAuth.Parameter.CTypeCounter

         If (dest Is Nothing) Then
            dest = New DataObjectV51.Device.UserAuth.Parameter.CTypeCounter()
         End If

         With dest
            .CounterType = source.CounterType
            .Count = source.Count

         End With

         Return dest
      End Function

      ''' <summary>
      ''' Copies the size code and count into dest, creating dest first when it is Nothing.
      ''' </summary>
      Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter, _
                                                ByRef dest As DataObjectV51.Device.UserAuth.Parameter.CSizeCounter) _
                                                As DataObjectV51.Device.UserAuth.Parameter.CSizeCounter

         If (dest Is Nothing) Then
            dest = New DataObjectV51.Device.UserAuth.Parameter.CSizeCounter()
         End If

         With dest
            .SizeCode = source.SizeCode
            .Count = source.Count

         End With

         Return dest
      End Function


   End Class

End Namespace
