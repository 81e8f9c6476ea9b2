' Converts user-authentication records from the V72 data objects into the V511s data objects,
' either one user at a time or across whole collections. CreateCollection builds a new destination
' collection. MoveCollection writes converted users into existing destination entries whose edit
' flag is Modified. Both hand each user to ConvertItem, which passes the settings block to
' ConvertAuthUserSetting and the counter lists to ConvertTypeCounter and ConvertSizeCounter; each
' of these fills the destination it is given or creates one when given Nothing. The CAppOption
' argument is passed down only so ConvertAuthUserSetting can decide how "BlackOnly" function
' permissions are mapped.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace V72toV511s.UserAuth

    ''' <summary>
    ''' Holds only shared functions and no fields, so it keeps no state between calls; every
    ''' conversion works from its arguments alone.
    ''' </summary>
    Public Class CUser
#Region "PublicModule"

#Region "CreateCollection"
        ''' <summary>
        ''' Converts every entry of sourceList in enumeration order into a fresh destination, so the
        ''' result has the same count and order as the input; an empty source gives an empty
        ''' collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As CUserInfoCollection, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CUserInfoCollection
            Dim destList = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CUserInfoCollection
            Dim source As CUserInfo
            Dim item As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CUserInfo
            For Each source In sourceList
                ' Passing Nothing as the destination makes ConvertItem create a new V511s user;
                ' for a Nothing source entry ConvertItem returns Nothing, and that Nothing is what
                ' gets added.
                item = ConvertItem(source, Nothing, oAppOption)
                destList.Add(item)
            Next

            Return destList
        End Function

#End Region


#Region "MoveCollection"
        ''' <summary>
        ''' Overwrites existing destination users in place rather than appending. The first pass
        ''' collects the indices, from intStartIndex on, of destination entries flagged Modified;
        ''' the second pass pairs them in order with source entries flagged Modified or Edited, and
        ''' the return value is how many destination entries were rewritten. Example: intStartIndex
        ''' is 2, destination entries 2 and 4 are Modified, and the source holds three Edited users;
        ''' the first two go into entries 2 and 4, the third is dropped, and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As CUserInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption) As Integer
            Dim ListSoucedList() As Integer = Nothing
            Dim item As CUserInfo
            Dim i As Integer
            Dim iEditedCount As Integer = 0
            Dim j As Integer = 0

            ' When intStartIndex is past the last destination index, nothing is converted
            ' and 0 is returned.
            If intStartIndex <= destList.Count - 1 Then
                For i = intStartIndex To destList.Count - 1
                    Select Case destList.Item(i).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' ReDim Preserve grows the index array by one per match and keeps the
                            ' earlier indices; the array stays Nothing when no entry matches,
                            ' which is why the second pass is guarded by iEditedCount.
                            ReDim Preserve ListSoucedList(iEditedCount)
                            ListSoucedList(iEditedCount) = i
                            iEditedCount = iEditedCount + 1
                    End Select
                Next

                If iEditedCount > 0 Then
                    ' Each qualifying source entry takes the next recorded slot; entries left over
                    ' once iEditedCount slots are filled are not written.
                    For Each item In sourceList
                        Select Case item.EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified _
                                , DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified _
                                , DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Edited
                                If j >= iEditedCount Then Exit For
                                ' The destination entry is passed as dest, so ConvertItem updates
                                ' that existing object in place; the returned reference is the
                                ' same object and is not needed.
                                ConvertItem(item, destList(ListSoucedList(j)), oAppOption)
                                j = j + 1
                        End Select
                    Next
                End If
            End If

            ' If the source has fewer qualifying entries than recorded slots, j ends below
            ' iEditedCount and the remaining recorded destination entries keep their old contents.
            Return j
        End Function
#End Region

#Region "ConvertItem"
        ''' <summary>
        ''' Fills dest from source, or fills a new V511s user when dest is Nothing, and returns it;
        ''' a Nothing source returns Nothing without touching dest. The settings block is always
        ''' replaced with a new object rather than updated, and so is the counter block whenever the
        ''' source has one.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As CUserInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CUserInfo
            Dim oUserAuth As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CUserAuthData

            If source Is Nothing Then Return Nothing

            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.CUserInfo

            With dest
                ' Nothing is passed as the destination, so dest always receives a freshly built
                ' settings object; any settings the existing dest held are discarded, not merged.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If Not source.UserAuthData Is Nothing Then
                    ' Works on the UserAuthData object dest already holds and creates no new one
                    ' here, so dest must carry one. Its fields change only when the source method
                    ' is "CardAuth"; for any other method it keeps its previous values.
                    oUserAuth = .UserAuthData
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then

                        oUserAuth.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        oUserAuth.AuthNo = source.UserAuthData.AuthNo
                        oUserAuth.AuthDataSize = source.UserAuthData.AuthDataSize
                        oUserAuth.AuthData = source.UserAuthData.AuthData
                        oUserAuth.CardType = source.UserAuthData.CardType
                        ' This must run after the settings object is replaced at the top of the
                        ' block; done earlier, the card data would be lost along with the
                        ' discarded settings object.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End If

                If Not source.AuthCounter Is Nothing Then
                    ' A new counter object replaces any existing one, and each list below is
                    ' rebuilt from the source lists, which must all be non-Nothing because their
                    ' Count is read. When the source has no counter block, dest's counter block is
                    ' left as it was.
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CAuthCounter

                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim i As Integer = 0
                        Dim item As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter

                        '**************************************************************
                        '* カウンタ情報リストを設定
                        '*************************************************************/
                        '* トータルカウンタリスト
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            ' Resetting item before each call is required. ConvertTypeCounter
                            ' takes dest ByRef and writes the object it creates back into item, so
                            ' without the reset the next call would overwrite that same object and
                            ' every list entry would refer to one counter.
                            item = Nothing
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), item))
                        Next i

                        '* カウンタ情報リスト(コピー)
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            item = Nothing
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), item))
                        Next i

                        '* カウンタ情報リスト(プリンタ)
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            item = Nothing
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), item))
                        Next i

                        '* カウンタ情報リスト(FAX/スキャナ)
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            item = Nothing
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), item))
                        Next i

                        '* カウンタ情報リストサイズ(トータル)
                        Dim j As Integer = 0
                        Dim itemSize As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CSizeCounterCollection
                        For j = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            ' Reset for the same reason as the type counters above, so that each
                            ' size counter added is a separate object.
                            itemSize = Nothing
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(j), itemSize))
                        Next j
                    End With
                End If

                '----------EL OEM
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Only the level flag and the level value are copied from the source's
                    ' refer-licence settings.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                Dim k As Integer = 0
                Dim groupItem As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CUserReferLicenceGroup
                With dest.AuthUserSetting.ReferLicence.ReferGroupSetting
                    k = 0
                    ' Always adds twenty groups numbered "1" through "20"; k.ToString adds no
                    ' padding, so 7 becomes "7". Nothing in the source's group settings is read.
                    For k = 1 To 20
                        groupItem = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        groupItem.ReferGroupNo = k.ToString()
                        .ReferGroupList.Add(groupItem)
                    Next k
                End With
                ' The V72 edit flag is mapped through CCommon.GetEditFlag rather than assigned
                ' directly, since the two versions use separate enum types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function
#End Region


#Region "ConvertAuthUserSetting"
        ''' <summary>
        ''' Copies the per-user settings field by field, then overrides some of the copied
        ''' permission flags from the newer string-valued fields, so the order of the blocks
        ''' matters. When given Nothing, dest is created, and because dest is ByRef the caller's
        ''' variable also receives the new object. The nested objects of dest (print limits,
        ''' function limits, box limits) are written into, not created, so they must already exist.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CAuthUserSetting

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

                    ' "FaxOnly" has no direct counterpart here and becomes "Off"; every other
                    ' value, including Nothing, passes through unchanged.
                    If source.FunctionLimit.EnableAddressManualInput = "FaxOnly" Then
                        .EnableAddressManualInput = "Off"
                    Else
                        .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    End If

                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser

                    '----------EL OEM
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice

                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint

                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                End With

                'ブラックオンリー（適合）対応による
                With source.FunctionLimit
                    ' These five string checks overwrite the IsEnablePrint, IsEnablePrintSend,
                    ' IsEnableCopy, IsEnableScan and IsEnableFaxSend values copied above, so none
                    ' of those earlier copies survive. Each field maps the same way: "All" gives
                    ' True, "BlackOnly" gives the value of the BulkFunctionConvertBluckOnlyIsTrue
                    ' option, and anything else, including Nothing or an empty string, gives
                    ' False.
                    If (.EnablePrint2 = "BlackOnly") Then
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                            dest.FunctionLimit.IsEnablePrint = True 'BlackOnly
                        Else
                            dest.FunctionLimit.IsEnablePrint = False
                        End If
                    ElseIf (.EnablePrint2 = "All") Then
                        dest.FunctionLimit.IsEnablePrint = True 'All
                    Else
                        dest.FunctionLimit.IsEnablePrint = False
                    End If

                    If (.EnablePrintSend2 = "BlackOnly") Then
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                            dest.FunctionLimit.IsEnablePrintSend = True 'BlackOnly
                        Else
                            dest.FunctionLimit.IsEnablePrintSend = False
                        End If
                    ElseIf (.EnablePrintSend2 = "All") Then
                        dest.FunctionLimit.IsEnablePrintSend = True 'All
                    Else
                        dest.FunctionLimit.IsEnablePrintSend = False
                    End If

                    If (.EnableCopy2 = "BlackOnly") Then
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                            dest.FunctionLimit.IsEnableCopy = True 'BlackOnly
                        Else
                            dest.FunctionLimit.IsEnableCopy = False
                        End If
                    ElseIf (.EnableCopy2 = "All") Then
                        dest.FunctionLimit.IsEnableCopy = True 'All
                    Else
                        dest.FunctionLimit.IsEnableCopy = False
                    End If

                    If (.EnableScan2 = "BlackOnly") Then
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                            dest.FunctionLimit.IsEnableScan = True 'BlackOnly
                        Else
                            dest.FunctionLimit.IsEnableScan = False
                        End If
                    ElseIf (.EnableScan2 = "All") Then
                        dest.FunctionLimit.IsEnableScan = True 'All
                    Else
                        dest.FunctionLimit.IsEnableScan = False
                    End If

                    If (.EnableFaxSend2 = "BlackOnly") Then
                        If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                            dest.FunctionLimit.IsEnableFaxSend = True 'BlackOnly
                        Else
                            dest.FunctionLimit.IsEnableFaxSend = False
                        End If
                    ElseIf (.EnableFaxSend2 = "All") Then
                        dest.FunctionLimit.IsEnableFaxSend = True 'All
                    Else
                        dest.FunctionLimit.IsEnableFaxSend = False
                    End If

                    '2019iの場合、カラー制限がない為
                    'ブラックオンリー（適合）でもOff（ブラックオンリー無し）の場合、ColorSend,ColorPrintはDefault「best」を設定
                    'Off（ブラックオンリー無し）の場合、ColorSend,ColorPrintはLimit-Value0(None)を設定
                    dest.ColorSend.IsSend = True 'best「Save」
                    ' Together with the line above and the one below, these overwrite the
                    ' ColorSend, ColorPrint and BwPrint flags copied earlier, whatever the source
                    ' held; the limit values copied earlier are kept.
                    dest.ColorPrint.IsPrint = True 'best「Print」
                    dest.BwPrint.IsPrint = True 'black

                End With

                '----------EL OEM
                With .BoxNumberLimit
                    ' All four box-number limit fields are copied as they are, with no mapping.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With

            Return dest
        End Function
#End Region

#Region "ConvertTypeCounter"
        ''' <summary>
        ''' Copies the counter type and count into dest, creating dest when it is Nothing. Because
        ''' dest is ByRef, the caller's variable then holds the new object, which is why ConvertItem
        ''' resets its loop variable before each call; source must not be Nothing.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

#End Region
        ''' <summary>
        ''' ユーザーカウンタデータのコピー
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter

            ' Works like ConvertTypeCounter, with the size code in place of the counter type; the
            ' ByRef dest likewise hands a newly created object back to the caller's variable.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.UserAuth.Parameter.CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
#End Region

    End Class
End Namespace
