' Converts V42 user-authentication records into V71 ones, either by building a new V71 collection
' or by overwriting edited entries of an existing one. CreateCollection and MoveCollection both
' send each source user through ConvertItem. ConvertItem fills the user's setting through
' ConvertAuthUserSetting and rebuilds its counters through ConvertTypeCounter and
' ConvertSizeCounter. Every routine is Shared and keeps no state between calls. The CAppOption
' passed in only decides how enabled functions map to the V71 colour-mode strings, and the V42
' source objects are only read.
Imports System.Collections.ObjectModel
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V42toV71.Common
Namespace V42toV71.UserAuth
''' <summary>
''' All members are Shared, so callers use them without creating an instance.
''' </summary>
Public Class CUser
    ''' <summary>
    ''' Convert Collection Object
    ''' </summary>
    ''' <param name="sourceList">source Collection</param>
    ''' <returns>dest Collection</returns>
    ''' <history>  2011/11/01 created </history>
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection _
                                       , ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfoCollection

        ' A new V71 collection is built on every call, and the results keep the order of
        ' sourceList.
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfoCollection

        For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo In sourceList
            ' Passing Nothing as dest makes ConvertItem allocate a new V71 user for each entry. A
            ' Nothing entry in sourceList makes ConvertItem return Nothing, and that Nothing is
            ' still passed to Add.
            destList.Add(ConvertItem(sourceItem, Nothing, oAppOption))
        Next sourceItem

        Return destList
    End Function

    ''' <summary>
    ''' Move Collection Object
    ''' </summary>
    ''' <param name="sourceList">Source collectin</param>
    ''' <param name="destList">Dest collection</param>
    ''' <param name="intStartIndex">Start index</param>
    ''' <returns>Moved item's count</returns>
    ''' <history>  2011/11/01 created </history>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfoCollection _
                                       , ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfoCollection _
                                       , ByVal intStartIndex As Integer _
                                       , ByVal oAppOption As CAppOption) As Integer

        ' Holds the positions in destList of entries that may be overwritten. It grows one slot at
        ' a time and stays Nothing when no entry qualifies.
        Dim destIndex() As Integer = Nothing
        ' editIndex counts the collected positions, and addIndex counts how many of them have been
        ' overwritten; addIndex is the return value.
        Dim editIndex As Integer = 0
        Dim addIndex As Integer = 0

        'Collect Edit or Add items' index from destList
        With destList
            ' Scanning starts at intStartIndex, so entries before it are not touched. If the start
            ' index is past the last entry, or destList is empty (Count - 1 = -1), nothing is
            ' collected and the function returns 0 without reading sourceList.
            If intStartIndex <= (.Count - 1) Then
                For n As Integer = intStartIndex To (.Count - 1)
                    ' Only V71 entries flagged Added or Modified are eligible targets. For
                    ' example, flags [Added, Modified, another flag, Added] with intStartIndex 1
                    ' collect positions 1 and 3.
                    Select Case .Item(n).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Added, _
                             DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' ReDim Preserve extends the array by one element and keeps the
                            ' earlier entries; while destIndex is still Nothing, this is its first
                            ' allocation.
                            ReDim Preserve destIndex(editIndex)
                            destIndex(editIndex) = n
                            editIndex = editIndex + 1
                        Case Else
                            'Do nothing
                    End Select
                Next n
            End If

            'Convert Item
            If editIndex > 0 Then
                ' Pairing is by position: the k-th source item with a qualifying flag overwrites
                ' the k-th collected dest item. Source items with other flags are skipped and use
                ' up no dest slot. Once every collected position is filled, the remaining
                ' qualifying source items are not moved.
                For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo In sourceList
                    ' For example, with collected positions {1, 3} and source flags [Registered,
                    ' another flag, Modified, Appended], the first source item goes to dest(1) and
                    ' the third to dest(3). The fourth then reaches the limit check and ends the
                    ' loop, so the function returns 2.
                    Select Case sourceItem.EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.OnErrorDuplicate, _
                             DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified, _
                             DRADEVIO.bt.psa.v4.DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Registered

                            ' The check runs before converting, so destIndex is not read past its
                            ' last element.
                            If addIndex >= editIndex Then Exit For
                            ' The existing V71 object is updated in place, so the ignored return
                            ' value is that same reference. ConvertItem replaces that object's
                            ' AuthUserSetting, and its AuthCounter when the source has one, with
                            ' new instances.
                            ConvertItem(sourceItem, .Item(destIndex(addIndex)), oAppOption)
                            addIndex = addIndex + 1
                        Case Else
                            'Do nothing
                    End Select
                Next sourceItem
            End If
        End With
        ' This is the number of dest entries overwritten, which is at most the number of positions
        ' collected.
        Return addIndex
    End Function

    ''' <summary>
    ''' Convert an Object to new Object
    ''' </summary>
    ''' <param name="source">Source object</param>
    ''' <param name="dest">Dest object</param>
    ''' <returns>Dest object</returns>
    ''' <history>  2011/11/01 created </history>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.CUserInfo _
                                       , ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfo _
                                       , ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfo
        ' A Nothing source returns Nothing before any dest is allocated, so a supplied dest is
        ' left unchanged.
        If source Is Nothing Then Return Nothing
        ' A supplied dest is edited in place. Because dest is ByVal, a newly created one reaches
        ' the caller only through the return value.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfo

        ' AuthUserSetting is rebuilt first from a new object, replacing any setting already on
        ' dest. The card-data copy and the refer-licence groups below write into this new object,
        ' so this step must come before them. source.AuthUserSetting must be present, since it is
        ' read without a check.
        With dest
            'Add new item
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            If Not source.UserAuthData Is Nothing Then
                ' Writes into the UserAuthData object dest already holds rather than creating a
                ' new one.
                With .UserAuthData
                    ' The authentication data is copied only when the method string equals
                    ' "CardAuth". Any other method leaves dest's UserAuthData fields as they were.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' CardAuthData is set here on the setting built above, and only for card
                        ' authentication, because ConvertAuthUserSetting does not set it.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            'Old API Auth Counter
            If Not source.AuthCounter Is Nothing Then
                ' A new counter object replaces any AuthCounter on dest, so the counters are
                ' rebuilt rather than merged. A Nothing source counter leaves dest's AuthCounter
                ' as it was.
                .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    Dim i As Integer = 0

                    'TotalCounterList
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' Each of the five lists is recreated and filled index by index in source
                    ' order. An empty source list gives an empty V71 list, but a source list must
                    ' not be Nothing because its Count is read directly.
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                    Next

                    'CopyCounterList
                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                    Next

                    'PrintCounterList
                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                    Next

                    'ScanFaxCounterList
                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    'TotalSizeCounterList
                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounterCollection
                    ' Size counters go through ConvertSizeCounter, which copies a SizeCode where
                    ' ConvertTypeCounter copies a CounterType.
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1

                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With

            End If

            ' The refer-level values come from source.AuthUserSetting.ReferLicence, which must
            ' therefore be present. They overwrite the level setting on the object built at the
            ' start.
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                Dim oTemp As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CUserReferLicenceGroup
                ' Twenty groups are appended, with ReferGroupNo "1" through "20". Only the number
                ' is set, nothing is taken from the source, and the groups are appended on every
                ' call.
                For n As Integer = 1 To 20

                    'Create new item

                    oTemp = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    oTemp.ReferGroupNo = n.ToString()
                    .ReferGroupList.Add(oTemp)
                Next n
            End With


            ' The edit flag is translated through CCommon.GetEditFlag because the V42 and V71 flag
            ' enums are separate types with different members, such as Appended and Registered
            ' versus Added.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    ''' <summary>
    ''' ConvertClass AuthUserSetting
    ''' </summary>
    ''' <param name="source">Source Object</param>
    ''' <param name="dest">Dest Object</param>
    ''' <returns>Dest Object</returns>
    ''' <history>  2011/11/01 created </history>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CAuthUserSetting _
                                                  , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting _
                                                  , ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting

        ' dest is ByRef, so a caller passing a Nothing variable gets the new object in that
        ' variable as well as in the return value. source must not be Nothing, as it is read
        ' without a check.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting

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

            'Check synchronized status
            If Not String.IsNullOrEmpty(.TrackName) Then
                .SynchronizedTrack = "On"
            Else
                .SynchronizedTrack = "Off"
            End If

            ' Writes into dest's existing FunctionLimit object. The Boolean flags are copied as
            ' they are and are then also mapped to the string-valued fields below.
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
                ' Each of the five string fields follows the same rule. A disabled function gives
                ' "Off"; an enabled one gives "All" when BulkFunctionConvertTrueIsColor is True
                ' and "BlackOnly" otherwise. oAppOption is read only for enabled functions.
                If source.FunctionLimit.IsEnablePrint = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = "BlackOnly"
                    End If
                Else
                    .EnablePrint2 = "Off"
                End If

                If source.FunctionLimit.IsEnablePrintSend = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    .EnablePrintSend2 = "Off"
                End If

                If source.FunctionLimit.IsEnableScan = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnableScan2 = "All"
                    Else
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    .EnableScan2 = "Off"
                End If

                If source.FunctionLimit.IsEnableCopy = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = "BlackOnly"
                    End If
                Else
                    .EnableCopy2 = "Off"
                End If

                If source.FunctionLimit.IsEnableFaxSend = True Then
                    If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                        .EnableFaxSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                    End If
                Else
                    .EnableFaxSend2 = "Off"
                End If
            End With

            ' The limit settings below are copied field by field into sub-objects that dest
            ' already holds, with no new objects created.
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

            ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied unchanged,
            ' with no reconciliation between them.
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
    ''' ConvertClass TypeCounter
    ''' </summary>
    ''' <param name="source">source object</param>
    ''' <param name="dest">dest object</param>
    ''' <returns>dest object</returns>
    ''' <history>  2011/11/01 created </history>
    Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CTypeCounter _
                                       , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter

        ' Allocates only when dest is Nothing, and because dest is ByRef the caller's variable
        ' receives the new object. ConvertItem passes a literal Nothing, so only the return value
        ' matters there.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter
        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function
    ''' <summary>
    ''' ConvertClass SizeCounter
    ''' </summary>
    ''' <param name="source">source object</param>
    ''' <param name="dest">dest object</param>
    ''' <returns>dest object</returns>
    ''' <history>  2011/11/01 created </history>
    Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.UserAuth.Parameter.CSizeCounter _
                                       , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter) _
                                           As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter

        ' Follows the same pattern as ConvertTypeCounter, copying SizeCode and Count. source must
        ' not be Nothing.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter
        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function


End Class
End Namespace
