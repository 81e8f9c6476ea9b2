' Converts user-authentication records from the V611 data objects into their V74 counterparts.
' CreateCollection builds a new V74 collection, converting every source entry in order.
' MoveCollection instead finds the V74 entries flagged Modified or Deleted and overwrites them in
' place with successive eligible V611 entries. Both rely on ConvertItem, which calls
' ConvertAuthUserSetting, ConvertTypeCounter and ConvertSizeCounter for the nested parts.
' IsMonochrome only affects how three colour-mode function limits are carried over.
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.UserAuth
''' <summary>
''' Module: DataConvert
'''     V611toV74
'''     UnityToUnity
'''         UserAuth
'''             CUser
''' </summary>
''' <remarks>
''' data convert between V611 and V74 class
''' </remarks>
Namespace V611toV74.UserAuth
    ''' <summary>
    ''' All members are Shared, so callers use the class without creating an instance.
    ''' </summary>
    Public Class CUser
        ''' <summary>
        ''' Create Collection
        ''' </summary>
        ''' <param name="sourceList">Collection Type v611</param>
        ''' <param name="oAppOption">oAppOption</param>
        ''' <param name="IsMonochrome">IsMonochrome</param>
        ''' <returns>Collection Type v74</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV611.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As InterfaceDefine.AppOption.CAppOption, _
                                                ByVal IsMonochrome As Boolean) _
                                                As CUserInfoCollection
            ' The result is always a new collection, so the caller's V74 data is never touched by
            ' this path.
            Dim oCUserInfoCollection As New CUserInfoCollection
            For Each sourcetmp As DataObjectV611.Device.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a fresh CUserInfo. For a
                ' Nothing source entry ConvertItem returns Nothing, and that value is what gets
                ' passed to Add.
                oCUserInfoCollection.Add(ConvertItem(sourcetmp, Nothing, oAppOption, IsMonochrome))
            Next
            Return oCUserInfoCollection
        End Function
        ''' <summary>
        ''' Move Collection
        ''' </summary>
        ''' <param name="sourceList">Collection Type V611</param>
        ''' <param name="destList">Collection Type V74</param>
        ''' <param name="intStartIndex">StartIndex</param>
        ''' <param name="oAppOption">oAppOption</param>
        ''' <param name="IsMonochrome">IsMonochrome</param>
        ''' <returns>the number of copied array</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV611.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As InterfaceDefine.AppOption.CAppOption, _
                                              ByVal IsMonochrome As Boolean) _
                                              As Integer
            ' Holds the positions in destList, from intStartIndex on, whose entries may be
            ' overwritten. It stays Nothing when there are none.
            Dim arrChangeIndex() As Integer = Nothing
            Dim countChangeIndex As Integer = 0
            Dim counter As Integer = 0

            With destList
                ' A start index past the last entry means there is nothing to reuse, so 0 is
                ' returned before any scan.
                If (intStartIndex > .Count - 1) Then
                    Return counter
                End If
                ' Example: destList flags at 0..3 are Registered, Modified, Appended, Deleted and
                ' intStartIndex is 0. The scan collects slots {1, 3}, so countChangeIndex ends at
                ' 2.
                For i As Integer = intStartIndex To .Count - 1
                    Dim ef As DataObjectV74.Device.Common.CEnumDefine.EEditFlag = .Item(i).EditFlag
                    If ef = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Modified _
                    OrElse ef = DataObjectV74.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                        ' The array grows by one element per match, and Preserve keeps the indexes
                        ' already stored.
                        ReDim Preserve arrChangeIndex(countChangeIndex)
                        arrChangeIndex(countChangeIndex) = i
                        countChangeIndex = countChangeIndex + 1
                    End If
                Next
                If countChangeIndex > 0 Then
                    ' Source entries are walked in collection order. Each Registered, Appended or
                    ' Modified entry fills the next reusable slot, and entries with any other flag
                    ' are skipped.
                    For Each sourceCollIte As DataObjectV611.Device.UserAuth.CUserInfo In sourceList
                        Select Case sourceCollIte.EditFlag
                            Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                        DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                        DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Stops once every reusable slot is filled. Continuing the
                                ' example, source flags Deleted, Modified, Appended, Registered
                                ' send the Modified entry to slot 1 and the Appended entry to slot
                                ' 3. The loop then exits at the Registered entry, and 2 is
                                ' returned.
                                If counter >= countChangeIndex Then Exit For
                                ' The existing V74 object is passed as dest, so it is updated in
                                ' place and the return value is not needed. Its EditFlag is also
                                ' overwritten with the mapping of the source flag.
                                ConvertItem(sourceCollIte, .Item(arrChangeIndex(counter)), oAppOption, IsMonochrome)
                                counter = counter + 1
                        End Select
                    Next
                End If
            End With
            ' The count equals the smaller of the number of reusable slots and the number of
            ' eligible source entries.
            Return counter
        End Function
        ''' <summary>
        ''' Convert Item
        ''' </summary>
        ''' <param name="source">source V611</param>
        ''' <param name="dest">destination V74</param>
        ''' <param name="oAppOption">oAppOption</param>
        ''' <param name="IsMonochrome">IsMonochrome</param>
        ''' <returns>destination V74</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV611.Device.UserAuth.CUserInfo, _
                                           ByVal dest As CUserInfo, _
                                           ByVal oAppOption As InterfaceDefine.AppOption.CAppOption, _
                                           ByVal IsMonochrome As Boolean) _
                                           As CUserInfo

            ' A missing source yields Nothing rather than an empty object. CreateCollection relies
            ' on this when it forwards a Nothing entry.
            If source Is Nothing Then
                Return Nothing
            End If
            If dest Is Nothing Then
                dest = New CUserInfo
            End If

            With dest
                ' Nothing is passed, so a new setting object always replaces whatever
                ' AuthUserSetting an existing dest held. The card data and refer-licence steps
                ' below write into this new object, so they must run after this line.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)
                If Not source.UserAuthData Is Nothing Then
                    ' Writes into the UserAuthData object that dest already holds; no new object
                    ' is created for it.
                    With .UserAuthData
                        'V74 add DeviceAuthMethod.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            'V74 add CardType.
                            .CardType = source.UserAuthData.CardType
                            ' Card data lives on the V611 user setting, and it is copied only in
                            ' the card-authentication case.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If
                If Not source.AuthCounter Is Nothing Then
                    ' A new counter object replaces any previous one, so counters from an earlier
                    ' conversion never mix with the source's.
                    .AuthCounter = New Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim counter As Integer = 0
                        .TotalCounterList = New Parameter.CTypeCounterCollection
                        ' An empty source list gives a loop from 0 to -1, which runs zero times
                        ' and leaves an empty V74 list. Entries keep their source order.
                        For counter = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(counter), Nothing))
                        Next
                        .CopyCounterList = New Parameter.CTypeCounterCollection
                        For counter = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(counter), Nothing))
                        Next
                        .PrintCounterList = New Parameter.CTypeCounterCollection
                        For counter = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(counter), Nothing))
                        Next
                        .ScanFaxCounterList = New Parameter.CTypeCounterCollection
                        For counter = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            ' Each counter entry goes through ConvertTypeCounter with Nothing, so
                            ' every V74 entry is a new object.
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(counter), Nothing))
                        Next
                        .TotalSizeCounterList = New Parameter.CSizeCounterCollection
                        For counter = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            ' Size counters use ConvertSizeCounter instead, carrying the size code
                            ' rather than the counter type.
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(counter), Nothing))
                        Next

                    End With

                End If

                ' UserReferLevelSetting
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' The refer-level values come from the V611 refer licence and land on the
                    ' AuthUserSetting created at the start of this method.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                ' UserReferLevelSetting

                ' UserReferGroupSetting
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Twenty groups numbered "1" through "20" are appended as strings. Their
                    ' number does not depend on the source data; none of the source's group
                    ' settings are read.
                    For count As Integer = 1 To 20 Step 1
                        Dim group As New Parameter.CUserReferLicenceGroup()
                        group.ReferGroupNo = count.ToString()
                        .ReferGroupList.Add(group)
                    Next
                End With
                ' UserReferGroupSetting
                ' The V611 edit flag is mapped to the V74 enum, so MoveCollection can later pick
                ' entries by it.
                .EditFlag = DataConvertV74.UnityToUnity.V611toV74.Common.CCommon.GetEditFlag(source.EditFlag)

                ' Copied last; it is independent of the edit flag mapping above.
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function
        ''' <summary>
        ''' Convert AuthUserSetting
        ''' </summary>
        ''' <param name="source">source V611</param>
        ''' <param name="dest">destination V74</param>
        ''' <param name="oAppOption">oAppOption</param>
        ''' <param name="IsMonochrome">IsMonochrome</param>
        ''' <returns>destination V74</returns>
        Public Shared Function ConvertAuthUserSetting( _
                                                        ByVal source As DataObjectV611.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                       ByRef dest As Parameter.CAuthUserSetting, _
                                                       ByVal oAppOption As InterfaceDefine.AppOption.CAppOption, _
                                                       ByVal IsMonochrome As Boolean) As Parameter.CAuthUserSetting
            ' Because dest is ByRef, a newly created object is also handed back through the
            ' caller's variable. ConvertItem passes a literal Nothing, so that call always gets a
            ' new object.
            If dest Is Nothing Then
                dest = New Parameter.CAuthUserSetting
            End If

            With dest
                ' Scalar fields are copied one to one; the V611 and V74 properties share names and
                ' meanings here.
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
                ' The nested limit objects are written into the sub-objects dest already owns, not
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
                ' Only IsSend is carried over for colour sending.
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
                    ' Each IsEnable flag is copied unchanged regardless of IsMonochrome.
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead

                    '2013/06/03 Add Start
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    '2013/06/03 Add End

                    '2013/09/04 Add Start
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    ' The upload and download flags are copied as a pair alongside the web browser
                    ' flag.
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
                    '2013/09/04 Add End

                    ' MFPMonochrome
                    'monochrome
                    If IsMonochrome = False Then
                        ' On a colour device the three colour-mode limits pass through unchanged.
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        ' On a monochrome device "BlackOnly" is mapped to "All", and any other
                        ' value passes through. For example, EnableCopy2 "BlackOnly" becomes
                        ' "All".
                        If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If
                        ' The print limit follows the same mapping as copy.
                        If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If
                        ' The print-send limit follows the same mapping as well.
                        If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If
                    End If

                    ' Scan and fax send limits are copied as they are in both modes.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

                End With
                With .BoxNumberLimit
                    ' The IsLimitOn/Limit pair is copied first.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    '2013/09/04 Add Start
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    ' The LimitOn/LimitValue pair is copied too, so dest carries both pairs from
                    ' the source.
                    .LimitValue = source.BoxNumberLimit.LimitValue
                    '2013/09/04 Add End
                End With
            End With

            Return dest

        End Function
        ''' <summary>
        ''' Convert TypeCounter
        ''' </summary>
        ''' <param name="source">typecounter V611</param>
        ''' <param name="dest">typecounter V74</param>
        ''' <returns>return typecounter V74</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV611.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As Parameter.CTypeCounter) As Parameter.CTypeCounter
            ' When the caller passes Nothing, a new counter is created and returned through the
            ' ByRef parameter. ConvertItem always does this.
            If dest Is Nothing Then
                dest = New Parameter.CTypeCounter
            End If
            With dest
                .CounterType = source.CounterType
                ' Only the counter type and its count are carried; the entry's position is set by
                ' the caller's Add.
                .Count = source.Count
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Convert SizeCounter
        ''' </summary>
        ''' <param name="source">sizecounter V611</param>
        ''' <param name="dest">sizecounter V74</param>
        ''' <returns>return sizecounter V74</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV611.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As Parameter.CSizeCounter) As Parameter.CSizeCounter
            ' Same allocation rule as ConvertTypeCounter: Nothing yields a fresh object.
            If dest Is Nothing Then
                dest = New Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                ' Size code and count are the only fields copied.
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
