' Converts user-authentication records from the V50 data model into V40 objects. CreateCollection
' builds a new V40 list by converting each source user into a fresh object. MoveCollection instead
' writes converted users into existing entries of a V40 list that are flagged for append or
' modify. ConvertItem handles one user: ConvertAuthUserSetting fills the settings block, then
' ConvertItem copies card data and counters and adds fixed reference-group entries. The CAppOption
' passed down this chain is read only in ConvertAuthUserSetting, where it decides how "BlackOnly"
' function permissions become V40 booleans.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V50toV40.UserAuth

''' <summary>
''' Holds only Shared functions and no fields, so calls share no state and can be made in any order.
''' </summary>
Public Class CUser

    ''' <summary>
    ''' Returns a new list with one entry per source item, in source order. Passing Nothing as the
    ''' destination makes ConvertItem allocate each V40 object. A Nothing source item becomes a
    ''' Nothing entry, because ConvertItem returns Nothing for it. An empty source gives an empty
    ''' list.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As  CAppOption) As bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfoCollection

        Dim destList As New bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfoCollection

        For Each oSourceItem As bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo In sourceList
            destList.Add(ConvertItem(oSourceItem, Nothing, oAppOption))
        Next

        Return destList

    End Function

    ''' <summary>
    ''' Returns how many source items were written into destList. Example: destList flags [Appended,
    ''' other, Modified, Appended] with start 1 give slots {2, 3}. Source flags [Deleted, other,
    ''' Registered, Appended] then send item 0 to slot 2 and item 2 to slot 3. The loop stops at
    ''' item 3 because both slots are used, and the function returns 2. Only the entries are
    ''' changed; the destList reference itself is never replaced.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfoCollection, ByRef destList As bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As  CAppOption) As Integer

        ' q counts items written and becomes the return value; intTargetIndex counts the
        ' qualifying destination slots collected.
        Dim i, q As Integer, intTargetIndex As Integer = 0
        ' Grows by one element per qualifying slot through ReDim Preserve. It stays Nothing when
        ' no slot qualifies, which the intTargetIndex > 0 check guards against.
        Dim arrIndexList() As Integer = Nothing

        With destList
            ' Nothing is converted unless intStartIndex is below Count, so a start index beyond
            ' the last entry returns 0.
            If intStartIndex < .Count Then

                For i = intStartIndex To .Count - 1
                    ' Only V40 entries flagged Appended or Modified become slots. Exit Select
                    ' falls through to the recording step, while Continue For skips the entry.
                    Select Case .Item(i).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Appended
                            Exit Select
                        Case DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified
                            Exit Select
                        Case Else
                            Continue For
                    End Select

                    ReDim Preserve arrIndexList(intTargetIndex)
                    arrIndexList(intTargetIndex) = i
                    intTargetIndex += 1
                Next

                ' When there are no slots, the source list is not walked at all and 0 is returned.
                If intTargetIndex > 0 Then

                    q = 0
                    ' Source items with flags other than Registered, Appended or Deleted are
                    ' skipped and use up no slot.
                    For Each oSourceItem As bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo In sourceList
                        Select Case oSourceItem.EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' Items are paired by position: the nth source item flagged None,
                                ' New_object or Delete is written into the nth Insert or Update
                                ' slot of destList. Such source items past the last slot are
                                ' left out.
                                If q >= intTargetIndex Then Exit For
                                ' Converts in place into the existing destination object, so the
                                ' returned reference is not needed. Converting into an existing
                                ' entry appends another twenty groups to its ReferGroupList.
                                ConvertItem(oSourceItem, .Item(arrIndexList(q)), oAppOption)
                                q += 1
                        End Select
                    Next

                End If

            End If

        End With

        ' q stays 0 when the start index is out of range or no slot qualifies.
        Return q

    End Function

    ''' <summary>
    ''' Returns Nothing for a Nothing source and otherwise returns dest, created when the caller
    ''' passes Nothing. The source's AuthUserSetting is read throughout, so it must not be Nothing.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As bt.psa.v4.DataObjectV50.Device.UserAuth.CUserInfo, ByVal dest As bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo, ByVal oAppOption As  CAppOption) As bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo

        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New bt.psa.v4.DataObjectV40.Device.UserAuth.CUserInfo
        End If

        With dest
            ' 内部保持用認証ユーザ情報
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            ' 内部保持用認証データ
            If source.UserAuthData IsNot Nothing Then
                ' Writes into the UserAuthData object dest already holds rather than creating one.
                With .UserAuthData
                    ' Card data is copied only for card authentication with one of the three
                    ' listed card types, compared as exact strings. Any other method or card type
                    ' leaves dest.UserAuthData unchanged and leaves CardAuthData unset.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        Select Case source.UserAuthData.CardType
                            Case "Felica", "Mifare", "Hid"
                                .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                .AuthNo = source.UserAuthData.AuthNo
                                .AuthDataSize = source.UserAuthData.AuthDataSize
                                .AuthData = source.UserAuthData.AuthData
                                .CardType = source.UserAuthData.CardType

                                ' ConvertAuthUserSetting does not copy CardAuthData, so this is
                                ' the only place it reaches the new settings object.
                                dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData

                        End Select
                    End If
                End With
            End If

            ' 内部保持用認証データ
            If source.AuthCounter IsNot Nothing Then
                ' A new counter object is built on each conversion. When the source has no
                ' counters, dest.AuthCounter keeps whatever it held before.
                .AuthCounter = New bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CAuthCounter

                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    Dim i As Integer = 0

                    ' Each of the five counter lists is rebuilt from scratch, keeping source
                    ' order. Each source list must be non-Nothing for its Count to be read.
                    .TotalCounterList = New bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                    Next

                    .CopyCounterList = New bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                    Next

                    .PrintCounterList = New bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                    Next

                    .ScanFaxCounterList = New bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    .TotalSizeCounterList = New bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If

            ' 内部保持用閲覧権限設定
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' Writes into the reference-licence object of the settings just created at the top
                ' of this method.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With

            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                Dim rlg As bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CUserReferLicenceGroup
                Dim i As Integer

                ' Groups "1" to "20" are appended with only their number set; no group data is
                ' read from the source.
                For i = 1 To 20
                    rlg = New bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ' Group numbers are stored as strings, so the loop produces "1" through "20".
                    rlg.ReferGroupNo = i.ToString
                    .ReferGroupList.Add(rlg)
                Next
            End With

            ' The flag is translated by the shared common converter, not copied as a raw value.
            .EditFlag = bt.psa.v4.DataConvertV50.UnityToUnity.V50toV40.Common.CCommon.GetEditFlag(source.EditFlag)
            ' The counter-clear request is passed through unchanged.
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest

    End Function

    ''' <summary>
    ''' dest is ByRef, so a caller passing a variable gets the new object back through it;
    ''' ConvertItem passes a literal Nothing, so it always gets a fresh object. Every sub-block on
    ''' source must be non-Nothing. The sub-blocks on dest are written in place, never replaced.
    ''' </summary>
    Public Shared Function ConvertAuthUserSetting(ByVal source As bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As  CAppOption) As bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting

        If dest Is Nothing Then
            dest = New bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CAuthUserSetting
        End If

        With dest
            ' 内部保持用認証ユーザ情報(プロパティ: Paramter変更部)
            .AuthNo = source.AuthNo

            ' 内部保持用認証ユーザ情報(プロパティ: Paramterのサブクラスの変更部)
            .UserType = source.UserType
            .Address = source.Address
            .UserName = source.UserName
            .OverWritePassword = source.OverWritePassword
            .Password = source.Password
            .TargetTrackType = source.TargetTrackType
            .TrackID = source.TrackID
            .TrackName = source.TrackName
            .IconID = source.IconID

            ' 内部保持用認証ユーザ情報(プロパティ: Paramterのサブクラス : TotalPrint)
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With

            ' 内部保持用認証ユーザ情報(プロパティ: Paramterのサブクラス : BwPrint)
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With

            ' 内部保持用認証ユーザ情報(プロパティ: Paramterのサブクラス : ColorPrint)
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With

            ' 内部保持用認証ユーザ情報(プロパティ: Paramterのサブクラス : ColorSend)
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With

            ' 内部保持用認証ユーザ情報(プロパティ: Paramterのサブクラス : FunctionLimit)
            With .FunctionLimit
                ' IsEnablePrint, IsEnableScan, IsEnablePrintSend, IsEnableCopy and IsEnableFaxSend
                ' set here are overwritten by the string rules below. Only the Box,
                ' AddressManualInput and ScanToUsb values copied here remain.
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                '--------Start--  v30 decrease function limit convert BizhubPress and proID 2011/12/19
                With source.FunctionLimit
                    ' Each of the five permissions follows the same rule: "All" gives True, and
                    ' any other unmatched value gives False. "BlackOnly" takes the value of
                    ' BulkFunctionConvertBluckOnlyIsTrue. For example, EnablePrint2 = "BlackOnly"
                    ' with that option False gives IsEnablePrint = False.
                    If .EnablePrint2 = "BlackOnly" Then
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                            dest.FunctionLimit.IsEnablePrint = True
                        Else
                            dest.FunctionLimit.IsEnablePrint = False
                        End If
                    ElseIf .EnablePrint2 = "All" Then
                        dest.FunctionLimit.IsEnablePrint = True
                    Else
                        dest.FunctionLimit.IsEnablePrint = False
                    End If

                    ' Same three-way rule applied to print-send.
                    If .EnablePrintSend2 = "BlackOnly" Then
                        'v1.03 and v50 prop changed, need this choice
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                            dest.FunctionLimit.IsEnablePrintSend = True
                        Else
                            dest.FunctionLimit.IsEnablePrintSend = False
                        End If
                    ElseIf .EnablePrintSend2 = "All" Then
                        dest.FunctionLimit.IsEnablePrintSend = True
                    Else
                        dest.FunctionLimit.IsEnablePrintSend = False
                    End If

                    ' Same three-way rule applied to copy.
                    If .EnableCopy2 = "BlackOnly" Then
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                            dest.FunctionLimit.IsEnableCopy = True
                        Else
                            dest.FunctionLimit.IsEnableCopy = False
                        End If
                    ElseIf .EnableCopy2 = "All" Then
                        dest.FunctionLimit.IsEnableCopy = True
                    Else
                        dest.FunctionLimit.IsEnableCopy = False
                    End If

                    ' Same three-way rule applied to scan.
                    If .EnableScan2 = "BlackOnly" Then
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                            dest.FunctionLimit.IsEnableScan = True
                        Else
                            dest.FunctionLimit.IsEnableScan = False
                        End If
                    ElseIf .EnableScan2 = "All" Then
                        dest.FunctionLimit.IsEnableScan = True
                    Else
                        dest.FunctionLimit.IsEnableScan = False
                    End If

                    ' Same three-way rule applied to fax send.
                    If .EnableFaxSend2 = "BlackOnly" Then
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                            dest.FunctionLimit.IsEnableFaxSend = True
                        Else
                            dest.FunctionLimit.IsEnableFaxSend = False
                        End If
                    ElseIf .EnableFaxSend2 = "All" Then
                        dest.FunctionLimit.IsEnableFaxSend = True
                    Else
                        dest.FunctionLimit.IsEnableFaxSend = False
                    End If

                    ' These three permissions are forced to True whatever the source says,
                    ' overriding the values copied earlier into ColorSend, ColorPrint and BwPrint.
                    dest.ColorSend.IsSend = True
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                End With
                '--------End--  v30 decrease function limit convert BizhubPress and proID 2011/12/19

            End With

            ' 内部保持用認証ユーザ情報(プロパティ: Paramterのサブクラス : BoxNumberLimit)
            With .BoxNumberLimit
                ' Both limit pairs are copied as they stand, with no cross-checking between them.
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With

        End With

        Return dest

    End Function

    ''' <summary>
    ''' Copies the counter type and count. dest is ByRef; ConvertItem always passes Nothing, so each
    ''' call creates a new counter object.
    ''' </summary>
    Public Shared Function ConvertTypeCounter(ByVal source As bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter) As bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter

        If dest Is Nothing Then
            dest = New bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Same pattern as ConvertTypeCounter, for size-based counters keyed by SizeCode.
    ''' </summary>
    Public Shared Function ConvertSizeCounter(ByVal source As bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter) As bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter

        If dest Is Nothing Then
            dest = New bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest

    End Function

End Class

End Namespace
