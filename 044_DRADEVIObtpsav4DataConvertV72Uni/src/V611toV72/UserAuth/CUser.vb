' Converts user authentication records from the V611 data objects into their V72 counterparts.
' CreateCollection builds a fresh V72 collection. MoveCollection instead writes converted data
' into existing V72 entries flagged as appended or modified. Both pass each record through
' ConvertItem, which hands the settings block to ConvertAuthUserSetting and each counter entry to
' ConvertTypeCounter or ConvertSizeCounter. The IsMonochrome flag travels down this chain and only
' changes how the colour-mode function limits are mapped.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV611
Imports DRADEVIO.bt.psa.v4.DataObjectV72
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V611toV72.Common

Namespace V611toV72.UserAuth
    Public Class CUser
        ''' <summary>
        ''' Produces one new V72 item per source item, in source order, by calling ConvertItem with
        ''' no destination. An empty source yields an empty collection. A Nothing entry in the
        ''' source adds Nothing, since ConvertItem returns Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection(sourceList As DataObjectV611.Device.UserAuth.CUserInfoCollection, oAppOption As AppOption.CAppOption, IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CUserInfoCollection
            Dim destList As New DataObjectV72.Device.UserAuth.CUserInfoCollection
            Dim sourceItem As DataObjectV611.Device.UserAuth.CUserInfo
            For Each sourceItem In sourceList
                destList.Add(ConvertItem(sourceItem, Nothing, oAppOption, IsMonochrome))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Overwrites existing destination items in place instead of adding new ones. From
        ''' intStartIndex on, it pairs the n-th flagged source item with the n-th flagged
        ''' destination item, and returns how many source items were converted. Example: with start
        ''' 2 and Count 5, destination flags Appended, another flag and Modified at 2, 3 and 4 give
        ''' srcIndexList {2, 4}. Source items flagged Modified, Deleted and Appended then go as
        ''' follows: the first fills item 2, the second fills item 4, the third stops the loop, and
        ''' 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(sourceList As DataObjectV611.Device.UserAuth.CUserInfoCollection _
                                            , ByRef destList As DataObjectV72.Device.UserAuth.CUserInfoCollection _
                                            , intStartIndex As Integer _
                                            , oAppOption As AppOption.CAppOption _
                                            , IsMonochrome As Boolean) As Integer
            Dim i As Integer = 0
            Dim sourceItem As DataObjectV611.Device.UserAuth.CUserInfo

            ' Holds the destination indexes of Appended or Modified items. It stays Nothing when
            ' none are found, which is why the copy step is guarded by sourceItemListCount.
            Dim srcIndexList() As Integer = Nothing
            Dim sourceItemListCount As Integer = 0  'New or Edit件数
            Dim sourceItemListIndex As Integer = 0

            With destList
                ' The pairing runs only when intStartIndex is below Count. Otherwise nothing
                ' is copied and 0 is returned.
                If intStartIndex < .Count Then
                    'New or Edit項目のListを構築
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Grows the array by one slot per match and keeps earlier indexes,
                                ' so the entries stay in ascending destination order.
                                ReDim Preserve srcIndexList(sourceItemListCount)
                                srcIndexList(sourceItemListCount) = i
                                sourceItemListCount += 1
                        End Select
                    Next

                    'New or Edit項目があればコピー
                    If sourceItemListCount > 0 Then
                        For Each sourceItem In sourceList
                            Select Case sourceItem.EditFlag
                                ' Deleted source items also take a destination slot, while
                                ' destination items are matched only on Appended or Modified.
                                Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' Stops once every collected destination slot has been filled,
                                    ' so surplus flagged source items are left unconverted and are
                                    ' not counted.
                                    If sourceItemListIndex >= sourceItemListCount Then Exit For
                                    ' ConvertItem fills the existing destination object, so its
                                    ' return value is not needed here.
                                    ConvertItem(sourceItem, .Item(srcIndexList(sourceItemListIndex)), oAppOption, IsMonochrome)
                                    sourceItemListIndex += 1
                            End Select
                        Next
                    End If
                End If
            End With

            Return sourceItemListIndex
        End Function

        ''' <summary>
        ''' Fills dest from source, creating dest when it is Nothing, and returns it. A Nothing
        ''' source returns Nothing without touching dest.
        ''' </summary>
        Public Shared Function ConvertItem(source As DataObjectV611.Device.UserAuth.CUserInfo, dest As DataObjectV72.Device.UserAuth.CUserInfo, oAppOption As AppOption.CAppOption, IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CUserInfo
            If source Is Nothing Then Return Nothing

            If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.CUserInfo
            With dest
                ' Replaces dest's settings block with a newly built one, since Nothing is passed
                ' as the destination, so values previously held there are not kept.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' Device authentication fields are copied only when the method is the
                        ' string "CardAuth". For any other method the destination keeps the values
                        ' it already had.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' The card data must be set after the settings block is replaced
                            ' above, or the copied value would be lost with the old object.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                ' Counters are written only when the source has counter data.
                If source.AuthCounter IsNot Nothing Then
                    ' A new counter object is always created, so counters already held by a reused
                    ' destination are discarded rather than merged.
                    .AuthCounter = New DataObjectV72.Device.UserAuth.Parameter.CAuthCounter

                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim i As Integer = 0

                        ' Each of the five counter lists is rebuilt from empty and filled by
                        ' index, keeping source order. An empty source list gives an empty
                        ' destination list.
                        .TotalCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next
                        .PrintCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next
                        .ScanFaxCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        .TotalSizeCounterList = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                'ReferLicence
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Refer level values go onto the settings object created by
                    ' ConvertAuthUserSetting above.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim wk As DataObjectV72.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    Dim i As Integer = 1
                    ' Appends twenty group entries with ReferGroupNo "1" through "20". No group
                    ' data is taken from the source. The Do ... Loop Until form runs the body
                    ' before testing, so i ends at 21.
                    Do
                        wk = New DataObjectV72.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        wk.ReferGroupNo = i.ToString()
                        .ReferGroupList.Add(wk)
                        i += 1
                    Loop Until (i > 20)
                End With

                ' The edit flag is translated between the two versions' enums by
                ' CCommon.GetEditFlag, because the enums belong to different namespaces.
                .EditFlag = UnityToUnity.V611toV72.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the account, limit and function settings into dest field by field, creating dest
        ''' when it is Nothing. Because dest is ByRef, a newly created object also reaches the
        ''' caller's variable. Every source sub-object is read without a Nothing check, so a missing
        ''' one raises a NullReferenceException.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(source As DataObjectV611.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting, oAppOption As AppOption.CAppOption, IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting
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
                'Function Limit Setting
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
                ' Only the IsSend value is carried over for colour sending.
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend

                End With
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

                    ' On a colour device the three colour-mode values pass through unchanged. On a
                    ' monochrome device "BlackOnly" becomes "All" and any other value passes
                    ' through, so an EnableCopy2 of "BlackOnly" is written as "All".
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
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

                    ' Scan and fax send modes are copied as they are, whatever IsMonochrome is.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

                End With
                'Box Number Limit Setting
                With .BoxNumberLimit
                    ' Both pairs of box limit fields are copied independently; neither is derived
                    ' from the other.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count into dest, creating dest when it is Nothing.
        ''' ConvertItem passes Nothing, so each call there yields a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(source As DataObjectV611.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function
        ''' <summary>
        ''' Follows the same pattern as ConvertTypeCounter, keyed by the paper size code instead of
        ''' the counter type.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(source As DataObjectV611.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class
End Namespace
