' Converts V67 user-authentication user records into V613 user records. CreateCollection builds a
' fresh V613 collection with one converted entry per source entry. MoveCollection writes converted
' users into existing destination entries picked by their edit flag and returns how many it
' filled. Both rely on ConvertItem, which rebuilds the per-user setting with
' ConvertAuthUserSetting, copies card data, rebuilds the counters through ConvertTypeCounter and
' ConvertSizeCounter, and adds twenty reference groups; oAppOption and IsMonochrome are passed
' down unchanged, and IsMonochrome only takes effect in ConvertAuthUserSetting.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter
Namespace V67toV613.UserAuth
    '''<summary>
    ''' UnityToUnity V67→V613 convert class
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser
        ''' <summary>
        ''' convert Collection
        ''' </summary>
        ''' <param name="sourceList">source list of User Authentication User</param>
        ''' <returns>destination list of User Authentication User</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CUserInfoCollection, _
        ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CUserInfoCollection
            Dim currentItem As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CUserInfo
            ' The result is always a new collection, so the source list is only read; an empty
            ' source gives an empty collection.
            Dim destCollection As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CUserInfoCollection = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CUserInfoCollection
            For Each currentItem In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a new V613 user for each
                ' entry; a Nothing entry in the source comes back as Nothing and is passed to Add
                ' as Nothing.
                destCollection.Add(ConvertItem(currentItem, Nothing, oAppOption, IsMonochrome))
            Next
            Return destCollection
        End Function

        ''' <summary>
        ''' move the item from destination list to source list
        ''' </summary>
        ''' <param name="sourceList">source list of User Authentication User</param>
        ''' <param name="destList">destination list of User Authentication User</param>
        ''' <param name="intStartIndex">destList search start position</param>
        ''' <returns>destList number which is used</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CUserInfoCollection, _
        ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CUserInfoCollection, _
        ByVal intStartIndex As Integer, _
        ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Integer

            Dim currentSource As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CUserInfo
            ' Holds the destList indices that may be overwritten. It grows one element per match
            ' through ReDim Preserve and stays Nothing when no entry matches.
            Dim destItemIndex() As Integer = Nothing

            Dim I As Integer = 0
            ' intCounter counts the collected slots, so it also limits how many source items can
            ' be copied.
            Dim intCounter As Integer = 0
            ' Nothing is moved unless intStartIndex is at most the last index. For example, with 5
            ' entries a start of 5 or more returns 0.
            If intStartIndex <= destList.Count - 1 Then
                For intIndex As Integer = intStartIndex To destList.Count - 1
                    ' Only entries flagged Add or Registered count as reusable slots; entries with
                    ' any other flag are left untouched. Example: starting at 2 in a list where
                    ' entries 2 and 4 are Add or Registered and entries 3 and 5 are not,
                    ' destItemIndex becomes {2, 4} and intCounter is 2.
                    Select Case destList(intIndex).EditFlag
                        Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Add, DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Registered
                            ' find item
                            ReDim Preserve destItemIndex(intCounter)
                            destItemIndex(intCounter) = intIndex
                            intCounter += 1
                    End Select
                Next
                If intCounter > 0 Then
                    ' Source items flagged None, Add or Update fill the collected slots in order.
                    ' Any other flag is skipped and uses no slot. Items beyond the collected
                    ' slots are not copied.
                    For Each currentSource In sourceList
                        Select Case currentSource.EditFlag
                            ' These flags come from the V67 enum, while the slot test above uses
                            ' the V613 enum. Continuing the example, if three source items
                            ' qualify, the first two are written into entries 2 and 4, the third
                            ' reaches Exit For, and 2 is returned.
                            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' copy the item
                                If I >= intCounter Then Exit For
                                ' The slot's existing object is filled in place through
                                ' ConvertItem, so the return value is not needed here.
                                ConvertItem(currentSource, destList(destItemIndex(I)), oAppOption, IsMonochrome)
                                I += 1
                            Case Else
                                'nop

                        End Select
                    Next
                End If
            End If
            ' The result is the number of source items copied, from 0 up to the number of
            ' collected slots; it is 0 when no destination entry qualifies.
            Return I
        End Function

        ''' <summary>
        '''  convert item
        ''' </summary>
        ''' <param name="source">source item of User Authentication User</param>
        ''' <param name="dest">destination item of User Authentication User</param>
        ''' <returns>destination of User Authentication User</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.CUserInfo, _
        ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CUserInfo, _
        ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CUserInfo
            ' A missing source yields Nothing and leaves dest untouched.
            If source Is Nothing Then
                Return Nothing
            End If
            ' dest is passed ByVal, so a newly created object reaches the caller only through the
            ' return value, while an existing dest is changed in place.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.CUserInfo
            End If
            With dest
                ' AuthUserSetting is always replaced by a freshly built object, because
                ' ConvertAuthUserSetting receives Nothing as its dest; the card data and reference
                ' licence steps below write into this new object. source.AuthUserSetting must not
                ' be Nothing, since it is read field by field.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

                If source.UserAuthData IsNot Nothing Then
                    ' The dest's existing UserAuthData object is updated rather than replaced, and
                    ' for any method other than the one tested below it keeps the values it
                    ' already had.
                    With .UserAuthData
                        '2008/04/16 Appをサポートしない機器でDeviceAuthMethod="CardAuth"の場合も考慮する
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' Card data is copied onto the setting built above only together with
                            ' the card fields, so it is not carried over for other methods.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                ' When the source has counters, dest gets a new AuthCounter with all five lists
                ' rebuilt from scratch, so no earlier counter values survive; when it has none,
                ' dest's AuthCounter is left as it was. Each source list must be non-null, and an
                ' empty one yields an empty list.
                If source.AuthCounter IsNot Nothing Then
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection
                        For I As Integer = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            ' Each counter is copied into a new V613 object; the same pattern
                            ' repeats for the copy, print and scan/fax lists.
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(I), Nothing))
                        Next
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection
                        For I As Integer = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(I), Nothing))
                        Next
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection
                        For I As Integer = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(I), Nothing))
                        Next
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CTypeCounterCollection
                        For I As Integer = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(I), Nothing))
                        Next
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CSizeCounterCollection
                        For I As Integer = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            ' Size counters go through ConvertSizeCounter, which copies a size
                            ' code instead of a counter type.
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(I), Nothing))
                        Next
                    End With
                End If

                ' Only the enable flag and the level of the reference level setting are carried
                ' over from the source.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting '20080715 reference licence
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                ' The group list is not read from the source: groups numbered "1" to "20", as
                ' strings, are appended to the list of the freshly built setting, each with only
                ' its number set here.
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim referGroup As CUserReferLicenceGroup
                    For intIndex As Integer = 1 To 20
                        referGroup = New CUserReferLicenceGroup
                        referGroup.ReferGroupNo = intIndex.ToString
                        .ReferGroupList.Add(referGroup)
                    Next
                End With

                ' The V67 edit flag is mapped to a V613 value by Common.CCommon.GetEditFlag rather
                ' than copied.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            ' Returns dest, which is the caller's object when one was passed and the new one
            ' otherwise.
            Return dest
        End Function

        ''' <summary>
        ''' convert AuthUserSetting
        ''' </summary>
        ''' <param name="source">source AuthUserSetting of AuthUser</param>
        ''' <param name="dest">destination of AuthUserSetting</param>
        ''' <returns>destination of AuthUserSetting</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CAuthUserSetting, _
        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CAuthUserSetting, _
        ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is ByRef, so when it is Nothing the caller's variable also receives the new
            ' object.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CAuthUserSetting
            End If
            ' Scalar fields are copied directly. The nested groups below write into dest's
            ' existing sub-objects rather than replacing them, so those sub-objects must already
            ' exist on both dest and source.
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
                ' Only IsSend of ColorSend is carried over.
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
                    ' When IsMonochrome is False all three settings are copied verbatim. Otherwise
                    ' each is tested on its own, so a source with EnableCopy2 "BlackOnly" yields
                    ' "All" for copy, while the print settings keep their source values unless
                    ' they are "BlackOnly" too.
                    If Not IsMonochrome Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        '2010/12/22 V67限定機能利用可能でIsMonochrome時、V67から受信するBlackOnlyは全てAllに変換する  Start
                        If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                            '2010/12/21 V67限定機能利用可能でIsMonochrome時、全てAllに変換する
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
                        '2010/12/22 : V67限定機能利用可能でIsMonochrome時、V67から受信するBlackOnlyは全てAllに変換する  End
                    End If
                    ' Scan and fax settings are copied unchanged whatever IsMonochrome is, because
                    ' the branch above covers only copy, print and print-send.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

                End With

                ' The IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied
                ' independently of each other.
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With
            ' Returns the same object that the ByRef dest now refers to.
            Return dest
        End Function

        ''' <summary>
        '''  convert item
        ''' </summary>
        ''' <param name="source">source item of Counter</param>
        ''' <param name="dest">destination item of Counter</param>
        ''' <returns>destination of Counter</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CTypeCounter, _
        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CTypeCounter
            ' As in the other helpers, a Nothing dest is replaced by a new object that the ByRef
            ' parameter also hands back to the caller; source must not be Nothing.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CTypeCounter
            End If
            With dest
                ' Only the counter type and the count are copied.
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function


        ''' <summary>
        '''  convert item
        ''' </summary>
        ''' <param name="source">source item of Size Counter</param>
        ''' <param name="dest">destination item of Size Counter</param>
        ''' <returns>destination of Size Counter</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.UserAuth.Parameter.CSizeCounter, _
        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CSizeCounter
            ' Follows the same allocation rule as ConvertTypeCounter, and only the size code and
            ' the count are carried over.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV613.Device.UserAuth.Parameter.CSizeCounter
            End If
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
