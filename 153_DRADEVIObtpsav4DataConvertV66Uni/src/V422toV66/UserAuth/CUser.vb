' Converts user authentication records from the V422 data model into the V66 model.
' CreateCollection builds a new destination collection from every source item, while
' MoveCollection overwrites existing destination items starting at a given index. Both go through
' ConvertItem, which converts one user and hands the settings to ConvertAuthUserSetting and each
' counter entry to ConvertTypeCounter or ConvertSizeCounter. CAppOption affects only how the
' enabled print, send, scan, copy and fax functions turn into color-mode strings.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace V422toV66.UserAuth
    Public Class CUser

        ''' <summary>
        ''' Create User Information Collection
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV422.Device.UserAuth.CUserInfoCollection, oAppOption As CAppOption) As DataObjectV66.Device.UserAuth.CUserInfoCollection
            ' The result keeps the source order, one entry per source item, and the source
            ' collection is not changed.
            Dim oDestCollection As New DataObjectV66.Device.UserAuth.CUserInfoCollection()
            Dim oSource As DataObjectV422.Device.UserAuth.CUserInfo

            For Each oSource In sourceList
                ' Passing Nothing as the destination makes ConvertItem create a fresh V66 object.
                ' A Nothing entry in the source list makes ConvertItem return Nothing, and that
                ' Nothing is what gets added.
                oDestCollection.Add(ConvertItem(oSource, Nothing, oAppOption))
            Next

            Return oDestCollection
        End Function

        '''***************************************************************************************
        ''' <summary>
        ''' User Studio's CUserに対応
        ''' </summary>
        ''' <remarks>[Designed]v1.1</remarks>
        '''***************************************************************************************
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV422.Device.UserAuth.CUserInfoCollection, _
                                                  ByRef destList As DataObjectV66.Device.UserAuth.CUserInfoCollection, _
                                                  ByVal intStartIndex As Integer, _
                                                  ByVal oAppOption As CAppOption) As Integer

            ' aryIndex collects destination positions that may be overwritten. intCount is how
            ' many were found, and intMoveCount is how many have been filled so far.
            Dim intIndex As Integer
            Dim intCount As Integer
            Dim aryIndex() As Integer = Nothing
            intCount = 0
            Dim intMoveCount As Integer = 0
            Dim oSource As DataObjectV422.Device.UserAuth.CUserInfo

            ' The first pass collects the destination items at or after intStartIndex whose
            ' EditFlag is Appended or Modified. The second pass pairs the nth qualifying source
            ' item with the nth collected slot. Example: destList has 5 items, intStartIndex is 2,
            ' and items 2 and 4 are Modified, so aryIndex is {2,4}. If three source items qualify,
            ' the first two are written into items 2 and 4, the third ends the loop, and the
            ' function returns 2.
            With destList
                '---Up To Total Count
                If (intStartIndex <= .Count - 1) Then
                    'Index From AppMng To DeviceMng
                    For intIndex = intStartIndex To .Count - 1
                        ' Destination items with any other EditFlag are skipped and keep their
                        ' current contents.
                        Select Case .Item(intIndex).EditFlag
                            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' ReDim Preserve grows the array by one slot for each match and
                                ' keeps the earlier indices.
                                ReDim Preserve aryIndex(intCount)
                                aryIndex(intCount) = intIndex
                                intCount += 1
                        End Select
                    Next
                    ' If intStartIndex is past the last item, destList is empty or no item
                    ' qualifies, no source item is read and the function returns 0.
                    If (intCount > 0) Then
                        For Each oSource In sourceList
                            Select Case oSource.EditFlag
                                ' Source items must be Appended, Registered or Modified. Any other
                                ' flag is skipped without using up a destination slot.
                                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                        DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                        DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Stops once every collected slot is filled, so any further
                                    ' qualifying source items are ignored.
                                    If intMoveCount >= intCount Then Exit For
                                    ' The destination item is updated in place through its
                                    ' reference, so the return value is not needed. Its
                                    ' AuthUserSetting is still replaced by a new object inside
                                    ' ConvertItem.
                                    ConvertItem(oSource, .Item(aryIndex(intMoveCount)), oAppOption)
                                    intMoveCount += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' The number of destination items overwritten, never more than intCount.
            Return intMoveCount
        End Function

        ''' <summary>
        ''' Fills dest if one is given, otherwise a new object. The same object is returned.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV422.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV66.Device.UserAuth.CUserInfo, oAppOption As CAppOption) As DataObjectV66.Device.UserAuth.CUserInfo
            ' A Nothing source returns Nothing and leaves any supplied dest untouched.
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.CUserInfo()
            Dim i As Integer
            Dim j As Integer

            With dest
                ' Passing Nothing means AuthUserSetting is always replaced by a newly built
                ' object, even when an existing dest was supplied. This must run before the card
                ' data copy below, or that copy would be lost.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If (source.UserAuthData IsNot Nothing) Then
                    ' Writes into the UserAuthData object dest already holds, so dest must carry a
                    ' non-null UserAuthData.
                    With .UserAuthData
                        ' Only the "CardAuth" method is copied. With any other method, or a
                        ' Nothing source UserAuthData, dest keeps its previous UserAuthData and
                        ' CardAuthData.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' Goes into the AuthUserSetting created above, which is why this line
                            ' has to come after that assignment.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                '---AuthCounter
                If source.AuthCounter IsNot Nothing Then
                    ' A new counter object replaces any existing one, so stale counter entries
                    ' from a reused dest do not survive.
                    .AuthCounter = New DataObjectV66.Device.UserAuth.Parameter.CAuthCounter()
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        i = 0
                        ' Each list is rebuilt from empty with newly converted entries in source
                        ' order. The source lists are read with no null check, so all five must be
                        ' non-null.
                        .TotalCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next
                        .CopyCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        .TotalSizeCounterList = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                ' Only the refer level setting is copied from the source's ReferLicence. The group
                ' setting is not taken from the source.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Adds 20 group entries numbered "1" to "20" to the freshly created
                    ' AuthUserSetting, whatever the source groups held.
                    For j = 1 To 20
                        Dim ReferGroupList As New DataObjectV66.Device.UserAuth.Parameter.CUserReferLicenceGroup()
                        ReferGroupList.ReferGroupNo = j.ToString()
                        .ReferGroupList.Add(ReferGroupList)
                    Next
                End With
                ' The V422 edit flag is mapped to the V66 enum by the shared common helper.
                .EditFlag = UnityToUnity.V422toV66.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        '***************************************************************************************
        ''' <summary>
        ''' Set AuthUserSetting with source to CAuthUserSetting
        ''' </summary>
        ''' <param name="source">CAuthUserSetting use to set property to dest(CAuthUserSetting)</param>
        ''' <param name="dest">CAuthUserSetting</param>
        ''' <remarks>[Designed]v1.1</remarks>
        '''***************************************************************************************
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV422.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As CAppOption) As DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is passed ByRef, so a newly created object is also assigned back to the
            ' caller's variable. ConvertItem passes Nothing, which always takes this path.
            If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting()

            With dest
                ' Plain field copies. source and its nested objects (FunctionLimit, TotalPrint,
                ' BwPrint, ColorPrint, ColorSend, BoxNumberLimit) are read without null checks.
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

                ' Derived from the TrackName just copied: any non-empty name gives "On", and
                ' Nothing or "" gives "Off".
                If (Not (String.IsNullOrEmpty(.TrackName))) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                ' Writes into the FunctionLimit object that dest already holds.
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
                    ' Each boolean becomes a three-way string. False gives "Off". True gives "All"
                    ' when BulkFunctionConvertTrueIsColor is set, otherwise "BlackOnly". Example:
                    ' IsEnablePrint True with the option False gives "BlackOnly". The same rule is
                    ' applied to print send, scan, copy and fax send below.
                    If (source.FunctionLimit.IsEnablePrint) Then
                        .EnablePrint2 = "Off"
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    If (source.FunctionLimit.IsEnablePrintSend) Then
                        .EnablePrintSend2 = "Off"
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If
                    If (source.FunctionLimit.IsEnableScan) Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    If (source.FunctionLimit.IsEnableCopy) Then
                        .EnableCopy2 = "Off"
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If
                    If (source.FunctionLimit.IsEnableFaxSend) Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If

                End With

                ' The limit blocks are copied field by field into dest's existing sub-objects, not
                ' replaced.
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

                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are carried over
                ' unchanged.
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With

            Return dest
        End Function

        '***************************************************************************************
        ''' <remarks>[Designed]v1.0</remarks>
        '''***************************************************************************************
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV422.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
            ' Same ByRef pattern as ConvertAuthUserSetting. ConvertItem always passes Nothing, so
            ' each call yields a new entry.
            If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounter()
            With dest
                ' The counter type and count are copied unchanged, with no mapping between the two
                ' models.
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        '***************************************************************************************
        ''' <remarks>[Designed]v1.0</remarks>
        '''***************************************************************************************
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV422.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
            ' Creates a new entry when dest is Nothing. Otherwise it overwrites the given one and
            ' returns it.
            If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounter()
            With dest
                ' The size code and count are copied unchanged.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
