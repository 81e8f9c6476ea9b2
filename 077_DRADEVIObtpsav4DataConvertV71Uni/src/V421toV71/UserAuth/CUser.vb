' Converts user-authentication records from the V421 data model to the V71 model. The result is
' either a new collection or existing destination rows overwritten in place. CreateCollection and
' MoveCollection both pass each record to ConvertItem. ConvertItem builds the authentication
' setting through ConvertAuthUserSetting and the counter lists through ConvertTypeCounter and
' ConvertSizeCounter. The application option handed down from the collection methods decides how
' enabled functions map onto the V71 colour-mode strings. MoveCollection returns how many
' destination rows it filled, so a caller can tell how much of the source was applied.
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports SrcUserAuth = DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth
Imports SrcParameter = DRADEVIO.bt.psa.v4.DataObjectV421.Device.UserAuth.Parameter

Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V421toV71.UserAuth
    ''' <summary>
    ''' Holds only shared conversion methods and keeps no state of its own, so calls do not depend
    ''' on each other's order.
    ''' </summary>
    Public Class CUser

#Region "CreateCollection"
        ''' <summary>
        ''' Builds a fresh V71 collection with one entry per source entry, in source order, with no
        ''' filtering by edit flag. A Nothing source entry adds a Nothing entry, because ConvertItem
        ''' returns Nothing for it.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As SrcUserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) As CUserInfoCollection
            Dim destList As New CUserInfoCollection()
            For Each item As SrcUserAuth.CUserInfo In sourceList
                destList.Add(ConvertItem(item, Nothing, oAppOption))
            Next
            Return destList
        End Function

#End Region


#Region "MoveCollection"
        ''' <summary>
        ''' Move Collection
        ''' </summary>
        ''' <param name="sourceList">The source collection.</param>
        ''' <param name="destList">The dest collection.</param>
        ''' <param name="intStartIndex">The destination start index.</param>
        ''' <returns>int : last row, that success convert.</returns>
        ''' <remarks>
        ''' 1. Get destination index list that function will process.
        ''' 2. Convert data for index value which function will process 
        ''' (use ConvertItem(source,dest).
        ''' </remarks>
        Public Shared Function MoveCollection(ByVal sourceList As SrcUserAuth.CUserInfoCollection, _
                                              ByRef destList As CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As CAppOption) As Integer
            Dim intProcessIndex As Integer
            ' intRowCount counts the picked destination rows. intWorkIndex counts the source items
            ' written and becomes the return value.
            Dim intRowCount As Integer = 0
            Dim intWorkIndex As Integer = 0
            '1. Get index array
            Dim aryProcessIndex As Integer() = Nothing
            ' destList is passed ByRef but is never reassigned here; only the row objects it holds
            ' are changed.
            With destList
                ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
                If intStartIndex < .Count Then
                    For intProcessIndex = intStartIndex To .Count - 1
                        ' Only destination rows flagged Registered or Modified can receive data.
                        ' Rows with any other flag are skipped and keep their contents, as do all
                        ' rows before intStartIndex.
                        Select Case .Item(intProcessIndex).EditFlag()
                            Case CEnumDefine.EEditFlag.Registered, CEnumDefine.EEditFlag.Modified
                                'Add Process Target to Array
                                ReDim Preserve aryProcessIndex(intRowCount)
                                aryProcessIndex(intRowCount) = intProcessIndex
                                intRowCount += 1
                            Case Else
                                'No process
                        End Select
                    Next
                    '2.Convert data for index value which function will process 
                    If intRowCount > 0 Then
                        ' Matching is by position, not by key. The nth source item flagged NONE,
                        ' EDIT or DELETE is written into the nth picked destination row. Such
                        ' items beyond the picked rows are not written.
                        For Each item As SrcUserAuth.CUserInfo In sourceList
                            Select Case item.EditFlag
                                ' Example: with intStartIndex 1 and rows 1 to 4 flagged
                                ' Registered, other, Modified, Registered, the picked rows are 1,
                                ' 3 and 4. Source items flagged Modified, other, Deleted,
                                ' Registered then fill rows 1, 3 and 4, and 3 is returned.
                                Case SrcCommon.CEnumDefine.EEditFlag.Registered, SrcCommon.CEnumDefine.EEditFlag.Modified, SrcCommon.CEnumDefine.EEditFlag.Deleted
                                    ' The check sits inside the matching case, so only a
                                    ' qualifying item ends the loop, and only once every picked
                                    ' row has been filled.
                                    If intWorkIndex >= intRowCount Then Exit For
                                    ' The existing row object is handed to ConvertItem, so that
                                    ' row is overwritten in place rather than replaced in the
                                    ' list.
                                    ConvertItem(item, .Item(aryProcessIndex(intWorkIndex)), oAppOption)
                                    intWorkIndex = intWorkIndex + 1
                                Case Else
                                    'NOP
                            End Select
                        Next
                    End If
                End If
            End With
            ' The count can be lower than the number of picked rows when the source runs out of
            ' qualifying items. Any picked rows left over keep their old data.
            Return intWorkIndex
        End Function
#End Region

#Region "ConvertItem"
        ''' <summary>
        ''' Convert clsModel
        ''' </summary>
        ''' <param name="source">The source item.</param>
        ''' <param name="dest">The destination item.</param><returns></returns>
        ''' <remarks>
        ''' Copy record object
        ''' </remarks>
        Public Shared Function ConvertItem(ByVal source As SrcUserAuth.CUserInfo, _
                                       ByVal dest As CUserInfo, _
                                       ByVal oAppOption As CAppOption) As CUserInfo

            ' A Nothing source returns Nothing and leaves any supplied dest untouched.
            If source Is Nothing Then
                Return Nothing
            End If

            ' With no dest supplied, a new record is created; this is how CreateCollection gets
            ' its entries.
            If dest Is Nothing Then
                dest = New CUserInfo()
            End If

            With dest
                'Convert AuthUserSetting
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' Authentication data is copied only for the card method. For any other
                        ' method, the dest row's UserAuthData keeps its prior values.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' This writes into the setting created above; doing it before that
                            ' replacement would lose the card data.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If
                'Convert AuthCounter
                If source.AuthCounter IsNot Nothing Then
                    ' A fresh counter object replaces the old one, so old counter lists are
                    ' dropped rather than merged. When the source has no counters, the dest's
                    ' counters are left as they were.
                    .AuthCounter = New CAuthCounter()
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        Dim intCnt As Integer = 0
                        .TotalCounterList = New CTypeCounterCollection()
                        ' Each list is rebuilt element by element in source order.
                        ' ConvertTypeCounter creates a new counter every time because it is passed
                        ' Nothing.
                        For intCnt = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intCnt), Nothing))
                        Next
                        .CopyCounterList = New CTypeCounterCollection()
                        For intCnt = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intCnt), Nothing))
                        Next
                        .PrintCounterList = New CTypeCounterCollection()
                        For intCnt = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intCnt), Nothing))
                        Next
                        .ScanFaxCounterList = New CTypeCounterCollection()
                        For intCnt = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intCnt), Nothing))
                        Next
                        .TotalSizeCounterList = New CSizeCounterCollection()
                        For intCnt = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intCnt), Nothing))
                        Next
                    End With
                End If

                'ReferLevelSetting
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                'ReferGroupSetting
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Twenty group entries numbered "1" through "20" are appended whatever groups
                    ' the source has. Because AuthUserSetting was replaced earlier in this call,
                    ' repeated conversions into the same row do not pile up extra entries.
                    For intCnt As Integer = 1 To 20
                        Dim item As New CUserReferLicenceGroup()
                        item.ReferGroupNo = intCnt.ToString
                        .ReferGroupList.Add(item)
                    Next
                End With
                ' The V421 and V71 models declare separate edit-flag enums, so the flag is mapped
                ' through GetEditFlag rather than copied.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function
#End Region

#Region "convert sub item"
        ''' <summary>
        ''' Copies the user setting field by field into dest, creating dest when it is Nothing.
        ''' Because dest is ByRef, the caller's variable then holds the new object.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As SrcParameter.CAuthUserSetting, ByRef dest As CAuthUserSetting, ByVal oAppOption As CAppOption) As CAuthUserSetting
            If dest Is Nothing Then dest = New CAuthUserSetting()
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
                ' SynchronizedTrack is derived from the track name just copied: a name such as
                ' "Sales" gives "On", while an empty or Nothing name gives "Off".
                If Not String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If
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

                    ' Each enabled function becomes "All" when the option treats true as colour,
                    ' and "BlackOnly" otherwise; a disabled function is "Off" whatever the option.
                    ' For example, IsEnableCopy True with BulkFunctionConvertTrueIsColor False
                    ' gives EnableCopy2 "BlackOnly". oAppOption is read only when one of these
                    ' five functions is enabled.
                    If source.FunctionLimit.IsEnablePrint Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnablePrintSend Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableScan Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableCopy Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnableFaxSend Then
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If
                End With


                ' Print, colour-send and box limits are copied as they are, with no range checks.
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
        ''' Copies the counter type and count into dest, creating dest when it is Nothing; the ByRef
        ''' dest lets the caller see the new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As SrcParameter.CTypeCounter, ByRef dest As CTypeCounter) As CTypeCounter
            If dest Is Nothing Then dest = New CTypeCounter()
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Same pattern as ConvertTypeCounter, keyed by paper size code instead of counter type.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As SrcParameter.CSizeCounter, ByRef dest As CSizeCounter) As CSizeCounter
            If dest Is Nothing Then dest = New CSizeCounter()
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
#End Region
    End Class
End Namespace
