' Converts user-authentication records from the V67 data objects into V612 data objects.
' CreateCollection builds a fresh V612 collection holding one converted entry per source entry.
' MoveCollection instead overwrites destination rows that are flagged as appended or modified, in
' place. Both send each record through ConvertItem, which builds the settings with
' ConvertAuthUserSetting and rebuilds the counter lists with ConvertTypeCounter and
' ConvertSizeCounter. IsMonochrome is passed down this chain and changes only how the second-level
' copy, print and print-send limits are mapped.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V67toV612.Common

Namespace V67toV612.UserAuth
''' <summary>
''' Every member is Shared and the class keeps no fields, so no state is carried between conversions
''' and callers never need an instance.
''' </summary>
Public Class CUser
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Collectionの変換
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    Public Overloads Shared Function CreateCollection(sourceList As DataObjectV67.Device.UserAuth.CUserInfoCollection,
                                                      oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption,
                                                      ByVal IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.CUserInfoCollection
        ' The result is always a new collection. Because ConvertItem receives Nothing as its
        ' destination, every entry is a new V612 object, added in the order the source is
        ' enumerated. An empty source gives an empty collection.
        Dim destList As New DataObjectV612.Device.UserAuth.CUserInfoCollection
        For Each sourceItem As DataObjectV67.Device.UserAuth.CUserInfo In sourceList
            ' A Nothing source item makes ConvertItem return Nothing, and that Nothing is still
            ' added, so the result has exactly as many entries as the source.
            destList.Add(ConvertItem(sourceItem, Nothing, oAppOption, IsMonochrome))
        Next

        Return destList
    End Function
    ''' <summary>
    ''' Collectionの変換
    ''' </summary>
    ''' <param name="intStartIndex"></param>
    ''' <returns></returns>
    ''' <remarks>差分貼付け時に使用。全件置換えであればCreateCollectionを使用すること</remarks>
    Public Overloads Shared Function MoveCollection(sourceList As DataObjectV67.Device.UserAuth.CUserInfoCollection,
                                                    ByRef destList As DataObjectV612.Device.UserAuth.CUserInfoCollection, intStartIndex As Integer,
                                                    oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption,
                                                    ByVal IsMonochrome As Boolean) As Integer

        ' count is the number of destination rows collected for overwriting. index2, declared
        ' below, counts the rows actually overwritten and is the return value.
        Dim i As Integer, count As Integer
        ' Grows one slot per qualifying row through ReDim Preserve and stays Nothing when no row
        ' qualifies; it is read only when count is above zero.
        Dim index() As Integer = Nothing
        count = 0
        Dim index2 As Integer = 0

        With destList
            ' When intStartIndex is past the last index of destList, nothing is converted
            ' and 0 is returned.
            If intStartIndex <= .Count - 1 Then
                ' Only rows from intStartIndex to the end are candidates. For example, with 10
                ' destination rows and a start of 5, rows 5 to 9 are checked.
                For i = intStartIndex To .Count - 1
                    ' The Appended and Modified cases are empty on purpose, so control falls past
                    ' End Select and the index is recorded. Every other flag reaches Case Else and
                    ' skips the row.
                    Select Case .Item(i).EditFlag
                        Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended
                        Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case Else
                            Continue For
                    End Select
                    ' ReDim Preserve index(count) sets the upper bound to count, leaving room for
                    ' one more entry while keeping the indices already stored.
                    ReDim Preserve index(count)
                    index(count) = i
                    count += 1
                Next

                ' With no appended or modified rows, the source is never read and 0 is returned.
                If count > 0 Then
                    ' The source is always walked from its first element, whatever intStartIndex
                    ' is; only the destination scan starts at intStartIndex.
                    For Each sourceItem As DataObjectV67.Device.UserAuth.CUserInfo In sourceList
                        Select Case sourceItem.EditFlag
                            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered

                                ' The n-th matching source row overwrites the n-th collected row.
                                ' For example, with rows 3 and 7 collected, the first matching
                                ' source row goes into 3 and the second into 7. Source rows with
                                ' other flags are skipped and take no slot, and matching source
                                ' rows beyond the collected ones are not moved.
                                If index2 >= count Then Exit For
                                ' The return value is ignored because ConvertItem fills the
                                ' existing row object it is given. However, that row's
                                ' AuthUserSetting and AuthCounter are replaced with new objects.
                                ConvertItem(sourceItem, .Item(index(index2)), oAppOption, IsMonochrome)
                                index2 += 1
                        End Select
                    Next
                End If
            End If
        End With

        ' Returns the number of rows actually overwritten, which is never greater than the number
        ' of rows collected.
        Return index2
    End Function

    ''' <summary>
    ''' Itemの変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(source As DataObjectV67.Device.UserAuth.CUserInfo, dest As DataObjectV612.Device.UserAuth.CUserInfo,
                                           oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.CUserInfo

        ' A Nothing source returns Nothing and leaves any supplied dest untouched.
        If source Is Nothing Then
            Return Nothing
        End If

        ' When a dest is supplied, its members that are not assigned below keep their previous
        ' values. This matters for UserAuthData when the method is not card authentication.
        If dest Is Nothing Then
            dest = New DataObjectV612.Device.UserAuth.CUserInfo
        End If

        Dim i As Integer, j As Integer
        Dim GroupObj As DataObjectV612.Device.UserAuth.Parameter.CUserReferLicenceGroup

        With dest
            ' AuthUserSetting is always replaced with a new object, because Nothing is passed as
            ' its destination. Anything dest held there before is dropped, including reference
            ' settings and card data.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)


            ' When the source has no UserAuthData, the destination's UserAuthData is left as it
            ' was.
            If source.UserAuthData IsNot Nothing Then
                With .UserAuthData

                    ' Fields are copied only when the method string equals "CardAuth". For any
                    ' other method, dest.UserAuthData is not changed and no card data is set.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then

                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' ConvertAuthUserSetting does not copy CardAuthData, so the new settings
                        ' object gets card data only through this branch.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If

                End With
            End If

            ' Counters are rebuilt from scratch, so earlier counter entries in dest do not
            ' survive.
            If source.AuthCounter IsNot Nothing Then

                .AuthCounter = New DataObjectV612.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter

                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    i = 0
                    .TotalCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Each of the five lists is converted one element to one element, in source
                    ' order. An empty source list leaves an empty new collection.
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        ' Nothing is passed as the destination, so every counter is a new V612
                        ' object.
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                    Next

                    .CopyCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                    Next

                    .PrintCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                    Next

                    .ScanFaxCounterList = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    .TotalSizeCounterList = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                    Next

                End With
            End If

            'ReferLevel
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' Written onto the settings object created by ConvertAuthUserSetting above,
                ' because that method does not copy the reference licence.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            'ReferGroup
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' Adds 20 group entries numbered "1" to "20" as strings, so j = 7 gives
                ' ReferGroupNo "7". No group data is taken from the source; the entries are
                ' appended to whatever list the newly created settings object holds.
                For j = 1 To 20
                    GroupObj = New DataObjectV612.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    GroupObj.ReferGroupNo = j.ToString
                    .ReferGroupList.Add(GroupObj)
                Next
            End With

            ' The V67 edit flag is mapped to its V612 equivalent through CCommon.GetEditFlag
            ' rather than copied directly.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest

    End Function


    ''' <summary>
    ''' CAuthUserSettingの変換(Unity Version Dependancy)
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    Public Overloads Shared Function ConvertAuthUserSetting(source As DataObjectV67.Device.UserAuth.Parameter.CAuthUserSetting,
                                                         ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting,
                                                         oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption,
                                                         ByVal IsMonochrome As Boolean) As DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting
        ' dest is ByRef, so a caller variable holding Nothing receives the new object. ConvertItem
        ' passes a literal Nothing and relies only on the return value.
        If dest Is Nothing Then
            dest = New DataObjectV612.Device.UserAuth.Parameter.CAuthUserSetting
        End If

        With dest
            ' Identity and credential fields, including the password and its overwrite flag, are
            ' copied as-is without conversion.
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

            'TotalPrint
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            'BwPrint
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With

            'Color 
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            'Color 
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

            '機能制限設定
            'FunctionLimit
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
                'Copy2 #### CheckBoxの場合にチェックした時に値を設定するテンプレートに値が無いために既存項目で対応 #### 
                ' Check Option
                If IsMonochrome = False Then
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
                    ' In monochrome mode a "BlackOnly" value becomes "All", so a source
                    ' EnableCopy2 of "BlackOnly" arrives as "All". Any other value is copied as it
                    ' is. The same rule applies to EnablePrint2 and EnablePrintSend2 below.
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

                'End Of Case CheckBox #### CheckBoxの場合にチェックした時に値を設定するテンプレートに値が無いために既存項目で対応 #### 

                .EnableScan2 = source.FunctionLimit.EnableScan2
                ' Like EnableScan2 on the line before, this value is copied whatever IsMonochrome
                ' is.
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

            End With
            ' Both pairs of box limit fields, IsLimitOn with Limit and LimitOn with LimitValue,
            ' are copied as they are.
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
    ''' TypeCounterの変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertTypeCounter(source As DataObjectV67.Device.UserAuth.Parameter.CTypeCounter,
                                                            ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV612.Device.UserAuth.Parameter.CTypeCounter

        ' Only CounterType and Count are copied. When a dest is supplied, its other members keep
        ' their values. ByRef lets a Nothing variable receive the new object.
        If dest Is Nothing Then
            dest = New DataObjectV612.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' <summary>
    ''' SizeCounterの変換
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertSizeCounter(source As DataObjectV67.Device.UserAuth.Parameter.CSizeCounter,
                                                            ByRef dest As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV612.Device.UserAuth.Parameter.CSizeCounter

        ' Only SizeCode and Count are copied. As in ConvertTypeCounter, a Nothing dest is replaced
        ' with a new object, and the caller sees that object through ByRef.
        If dest Is Nothing Then
            dest = New DataObjectV612.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest

    End Function

End Class
End Namespace
