' Converts user-authentication records from the V66 data model into the V67 model.
' CreateCollection builds a new V67 list, and MoveCollection overwrites existing V67 items in
' place. Both pass each record to ConvertItem, which calls ConvertAuthUserSetting for the user
' settings and ConvertTypeCounter and ConvertSizeCounter for the counter lists. IsMonochrome is
' carried down to ConvertAuthUserSetting, where it changes how the colour-mode permissions are
' mapped. Methods share no state; each call works only on its arguments.
Imports DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V66toV67.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Namespace V66toV67.UserAuth
    Public Class CUser

        ''' <summary>
        ''' Builds a new V67 collection in the same order as sourceList, with one converted item for
        ''' every source item, whatever its EditFlag. An empty source gives an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV66.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV67.Device.UserAuth.CUserInfoCollection

            Dim destList As New DataObjectV67.Device.UserAuth.CUserInfoCollection

            For Each objItem As DataObjectV66.Device.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem create a fresh V67 object. A Nothing
                ' entry in sourceList is added to the result as Nothing, because ConvertItem
                ' returns Nothing for it.
                destList.Add(ConvertItem(objItem, Nothing, oAppOption, IsMonochrome))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Reuses V67 items that already exist instead of adding new ones. For example, with
        ''' destList.Count 5, intStartIndex 2 and dest flags Appended, Registered, Modified at
        ''' indexes 2 to 4, the first pass collects slots {2, 4}. The first two eligible source
        ''' items are then converted into dest items 2 and 4, and the result is 2. destList is ByRef
        ''' but is never reassigned; only its items change.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV66.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV67.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Integer

            Dim intCount As Integer
            Dim arrAddIndex() As Integer = Nothing
            Dim intAddDataCount As Integer = 0
            Dim intWorkCount As Integer = 0

            With destList

                ' Nothing is written unless intStartIndex is below destList.Count;
                ' otherwise the result is 0.
                If intStartIndex < .Count Then
                    '追加・変更データの登録先配列を算出
                    For intCount = intStartIndex To .Count - 1
                        ' The first pass records, in ascending order, the indexes of dest items
                        ' flagged Appended or Modified. The array grows by one element per match,
                        ' so its length always equals intAddDataCount.
                        Select Case .Item(intCount).EditFlag
                            Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                                '配列領域の確保
                                ReDim Preserve arrAddIndex(intAddDataCount)
                                '登録先インデックスの退避
                                arrAddIndex(intAddDataCount) = intCount
                                intAddDataCount += 1

                            Case Else
                                Continue For
                        End Select
                    Next

                    ' Each source item flagged NONE, ADD or EDIT takes the next target slot, and
                    ' other flags are skipped. Once every slot is filled, the remaining items
                    ' are not moved.
                    If intAddDataCount > 0 Then
                        'ソースデータから削除データを除いてコピー
                        For Each objSourceData As DataObjectV66.Device.UserAuth.CUserInfo In sourceList
                            Select Case objSourceData.EditFlag
                                Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                    DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' The check runs before the conversion, so arrAddIndex is
                                    ' never read past its last element.
                                    If intWorkCount >= intAddDataCount Then Exit For
                                    ' The existing dest item is filled in place. The return value
                                    ' of ConvertItem is not needed because the collection still
                                    ' holds the same object.
                                    ConvertItem(objSourceData, .Item(arrAddIndex(intWorkCount)), oAppOption, IsMonochrome)
                                    intWorkCount += 1
                            End Select
                        Next
                    End If

                End If

            End With

            ' This is the number of dest items overwritten. It is the smaller of the count of
            ' eligible slots and the count of eligible source items, and it is 0 when no slot
            ' qualifies.
            Return intWorkCount
        End Function

        ''' <summary>
        ''' Fills dest, or a new object when dest is Nothing, from source and returns it. A Nothing
        ''' source returns Nothing and leaves dest untouched. AuthUserSetting is rebuilt first,
        ''' because the card data and refer-licence steps below write into it.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV66.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV67.Device.UserAuth.CUserInfo, ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV67.Device.UserAuth.CUserInfo

            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New DataObjectV67.Device.UserAuth.CUserInfo
            End If

            Dim CoutInfoList As Integer
            Dim i As Integer
            Dim objReferLicenceGroup As DataObjectV67.Device.UserAuth.Parameter.CUserReferLicenceGroup

            With dest
                ' Nothing is passed, so a new setting object always replaces the one dest already
                ' had. Any values set earlier on dest.AuthUserSetting are lost.
                .AuthUserSetting = ConvertAuthUserSetting( _
                    source.AuthUserSetting, _
                    Nothing, _
                    oAppOption, _
                    IsMonochrome)

                '認証方式による設定
                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' Only the "CardAuth" method copies any fields. For any other method,
                        ' dest.UserAuthData is left as it was and CardAuthData is not set.
                        Select Case source.UserAuthData.DeviceAuthMethod
                            Case "CardAuth"
                                .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                .AuthNo = source.UserAuthData.AuthNo
                                .AuthDataSize = source.UserAuthData.AuthDataSize
                                .AuthData = source.UserAuthData.AuthData
                                .CardType = source.UserAuthData.CardType

                                ' ConvertAuthUserSetting does not copy CardAuthData, so it reaches
                                ' the V67 record only through this card-authentication branch.
                                dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End Select
                    End With
                End If

                '認証カウンタ情報
                If Not source.AuthCounter Is Nothing Then
                    ' The counter block is replaced with a new one built from source. When
                    ' source.AuthCounter is Nothing, dest keeps whatever AuthCounter it already
                    ' had.
                    .AuthCounter = New DataObjectV67.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        CoutInfoList = 0
                        .TotalCounterList = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each of the five lists is rebuilt with a new converted counter per
                        ' source entry, in source order. An empty source list gives an empty list.
                        For CoutInfoList = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(CoutInfoList), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection
                        For CoutInfoList = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(CoutInfoList), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection
                        For CoutInfoList = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(CoutInfoList), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounterCollection
                        For CoutInfoList = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(CoutInfoList), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV67.Device.UserAuth.Parameter.CSizeCounterCollection
                        For CoutInfoList = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(CoutInfoList), Nothing))
                        Next

                    End With
                End If

                '参照レベルの設定
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    'グループについては参照グループはならないのでXCountではなく20
                    For i = 1 To 20
                        objReferLicenceGroup = New DataObjectV67.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        objReferLicenceGroup.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(objReferLicenceGroup)
                    Next
                End With

                ' The V66 edit flag is translated through CCommon.GetEditFlag rather than copied.
                ' This flag is what MoveCollection later tests on the V66 side.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the V66 user settings into dest, creating dest when it is Nothing. Because dest
        ''' is ByRef, the caller's variable also receives the new object. The nested setting objects
        ''' of dest (TotalPrint, FunctionLimit and so on) are written field by field, not replaced.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV67.Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV67.Device.UserAuth.Parameter.CAuthUserSetting

            If dest Is Nothing Then
                dest = New DataObjectV67.Device.UserAuth.Parameter.CAuthUserSetting
            End If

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

                    '認証デバイス
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead

                    'ファンクションコントロール
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload

                    ' On colour models the three colour-mode permissions are copied unchanged. On
                    ' monochrome models only "BlackOnly" is rewritten to "All"; for example, an
                    ' EnableCopy2 of "BlackOnly" becomes "All", and any other value is copied as
                    ' is.
                    If IsMonochrome = False Then

                        .EnableCopy2 = source.FunctionLimit.EnableCopy2

                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2

                    Else 'モノクロ機種

                        If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                            .EnableCopy2 = "All" 'Black→All
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If

                        If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                            .EnablePrint2 = "All" 'Black→All
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If
                        If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                            .EnablePrintSend2 = "All" 'Black→All
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If

                    End If

                    ' Scan and fax-send permissions are copied the same way on both model types.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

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
        ''' Copies CounterType and Count into dest, creating dest when it is Nothing. The caller's
        ''' ByRef variable then holds the new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV67.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV67.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then
                dest = New DataObjectV67.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies SizeCode and Count in the same way, with the same creation of dest when it is
        ''' Nothing.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV67.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV67.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then
                dest = New DataObjectV67.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class

End Namespace
