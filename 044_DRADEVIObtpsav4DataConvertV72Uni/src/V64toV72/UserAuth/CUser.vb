' Converts user authentication records from V64 data objects into V72 data objects. It can either
' build a new collection or overwrite suitable entries already present in a destination
' collection. CreateCollection and MoveCollection both send each source record through
' ConvertItem. ConvertItem copies the per-user settings through ConvertAuthUserSetting and
' rebuilds the counter lists through ConvertTypeCounter and ConvertSizeCounter. The IsMonochrome
' flag is passed down to ConvertAuthUserSetting, where it changes how colour-restricted function
' limits are written, and no state is kept between calls.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DataObjectV64 = DRADEVIO.bt.psa.v4.DataObjectV64
Imports DataObjectV72 = DRADEVIO.bt.psa.v4.DataObjectV72

Namespace V64toV72.UserAuth
    ''' <summary>
    ''' Holds only Shared conversion functions, so callers use it without creating an instance.
    ''' </summary>
    Public Class CUser

#Region "CreateCollection(CUserInfoCollection) As CUserInfoCollection"
        ''' <summary>
        ''' 変換処理
        ''' </summary>
        ''' <param name="sourceList">複数のCUserInfo(変換元)</param>
        ''' <returns>複数のCUserInfo(変換後)</returns>
        ''' <remarks>
        ''' CUserInfoオブジェクト毎の変換をコールし、変換処理を行う。
        ''' </remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV64.Device.UserAuth.CUserInfoCollection, _
                                                oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CUserInfoCollection

            ' Declared outside the loop only to serve as the For Each variable, and it holds the
            ' current V64 record.
            Dim item As DataObjectV64.Device.UserAuth.CUserInfo = Nothing
            ' The result collection is always new, so the output has exactly one entry per source
            ' entry, in source order.
            Dim objResultParam As DataObjectV72.Device.UserAuth.CUserInfoCollection = New DataObjectV72.Device.UserAuth.CUserInfoCollection()

            ' A Nothing sourceList is not checked here and would fail at the enumeration.
            For Each item In sourceList
                ' Passing Nothing as dest makes ConvertItem allocate a fresh V72 record. A Nothing
                ' source item yields Nothing, and that Nothing is still added, which keeps counts
                ' aligned.
                objResultParam.Add(UserAuth.CUser.ConvertItem(item, Nothing, oAppOption, IsMonochrome))
            Next
            Return objResultParam
        End Function
#End Region

#Region "MoveCollection(CUserInfoCollection, CUserInfoCollection, Integer, CAppOption) As Integer"

        ''' <summary>
        ''' データ移行処理
        ''' </summary>
        ''' <param name="sourceList">複数のCUserInfo(移行元)</param>
        ''' <param name="destList">複数のCUserInfo(移行先)</param>
        ''' <param name="intStartIndex">移行元のコレクションの移行開始インデックス</param>
        ''' <returns>移行前より実データの次のインデックス</returns>
        ''' <remarks>
        ''' intStartIndexより後の通常データに
        ''' CUserInfoオブジェクト毎の移行をコールし、移動処理を行う。
        ''' </remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV64.Device.UserAuth.CUserInfoCollection, ByRef destList As DataObjectV72.Device.UserAuth.CUserInfoCollection, _
                                                ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Integer
            Dim item As DataObjectV64.Device.UserAuth.CUserInfo = Nothing
            ' Collects the destination indices that may be overwritten, growing by one slot per
            ' match through ReDim Preserve.
            Dim intNormalIndex() As Integer = Nothing
            Dim dataCount As Integer = 0
            Dim intIndex As Integer = 0
            Dim intRet As Integer = 0
            With destList
                ' When intStartIndex is at or past the end of destList, nothing is scanned or
                ' moved and the function returns 0.
                If (intStartIndex < .Count) Then
                    ' 移行上書き可能なインデックスを取得する
                    For intIndex = intStartIndex To .Count - 1
                        ' Only destination entries flagged Modified or Registered are eligible;
                        ' entries with any other flag are left untouched. For example, with
                        ' intStartIndex 1 and four entries where entries 1 and 3 are Registered,
                        ' intNormalIndex becomes {1, 3} and dataCount becomes 2.
                        Select Case .Item(intIndex).EditFlag
                            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
                                ReDim Preserve intNormalIndex(dataCount)
                                intNormalIndex(dataCount) = intIndex
                                dataCount = dataCount + 1
                        End Select
                    Next
                    ' 移行する実データがある場合
                    If (dataCount > 0) Then
                        ' Source items are matched to the eligible slots in order, so the first
                        ' movable source item goes to the lowest eligible destination index.
                        For Each item In sourceList

                            ' 移行元 削除利用フラグを判定する
                            Select Case item.EditFlag
                                ' Source items flagged Registered, Appended or Modified are moved.
                                ' Items with any other flag are skipped and do not use up a
                                ' destination slot.
                                Case DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV64.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' 移行する
                                    If intRet >= dataCount Then Exit For
                                    ' The existing destination object is filled in place, so its
                                    ' identity within destList is preserved and the return value
                                    ' is not needed. Once all slots are used, any remaining
                                    ' movable source items are dropped.
                                    CUser.ConvertItem(item, .Item(intNormalIndex(intRet)), oAppOption, IsMonochrome)
                                    intRet = intRet + 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' intRet equals the number of slots filled, for example 2 in the case above when at
            ' least two movable source items exist.
            Return intRet
        End Function
#End Region

#Region "変換処理"

#Region "ConvertItem(CUserInfo,CUserInfo) As CUserInfo"
        ''' <summary>
        ''' 変換処理
        ''' </summary>
        ''' <param name="source">CUserInfo(変換前)</param>
        ''' <returns>CUserInfo(変換後)</returns>
        ''' <remarks>
        ''' source内のCUserInfoをdestにコピーし変換を行う。
        ''' </remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV64.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DataObjectV72.Device.UserAuth.CUserInfo, oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CUserInfo
            ' Ends up referring to either the caller's dest or a newly created record.
            Dim objResultParam As DataObjectV72.Device.UserAuth.CUserInfo = Nothing

            ' A Nothing source returns Nothing without touching dest.
            If (source Is Nothing) Then
                ConvertItem = Nothing
                Return Nothing
            Else
                ' 初期化
                If dest Is Nothing Then
                    ' Only when no target is supplied is a new record created; otherwise the
                    ' caller's object is modified and also returned.
                    dest = New DataObjectV72.Device.UserAuth.CUserInfo
                End If
                objResultParam = dest

                ' メンバ単位でクラスに移し変える
                With objResultParam
                    ' AuthUserSetting is always replaced by a newly built setting, because Nothing
                    ' is passed as its dest, so any setting dest already held is discarded.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)
                    If Not source.UserAuthData Is Nothing Then
                        ' Writes into the UserAuthData object dest already holds rather than
                        ' creating one.
                        With .UserAuthData
                            ' カード認証の場合
                            If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                                .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                .AuthNo = source.UserAuthData.AuthNo
                                .AuthDataSize = source.UserAuthData.AuthDataSize
                                .AuthData = source.UserAuthData.AuthData
                                .CardType = source.UserAuthData.CardType
                                ' This must run after the AuthUserSetting assignment, because that
                                ' assignment would otherwise replace the object receiving
                                ' CardAuthData.
                                dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                            End If
                        End With
                    End If

                    ' If the source has no AuthCounter, dest keeps whatever AuthCounter it already
                    ' had.
                    If Not source.AuthCounter Is Nothing Then
                        ' A new counter object is created, so none of dest's old counter lists
                        ' survive.
                        .AuthCounter = New DataObjectV72.Device.UserAuth.Parameter.CAuthCounter()
                        With .AuthCounter
                            .AuthNo = source.AuthCounter.AuthNo
                            .UserType = source.AuthCounter.UserType

                            Dim i As Integer = 0

                            ' Each list is recreated and filled one-to-one from the matching
                            ' source list. The source lists are dereferenced directly, so they
                            ' must not be Nothing.
                            .TotalCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                            For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                                .TotalCounterList.Add(UserAuth.CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                            Next

                            .CopyCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                            For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                                .CopyCounterList.Add(UserAuth.CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                            Next

                            .PrintCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                            For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                                .PrintCounterList.Add(UserAuth.CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                            Next

                            .ScanFaxCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                            For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                                .ScanFaxCounterList.Add(UserAuth.CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                            Next

                            .TotalSizeCounterList = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection
                            For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                                ' Size counters use their own converter because they carry a size
                                ' code instead of a counter type.
                                .TotalSizeCounterList.Add(UserAuth.CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                            Next
                        End With
                    End If

                    ' Works on the objects held by the AuthUserSetting built by
                    ' ConvertAuthUserSetting, which does not copy refer-level data itself.
                    With .AuthUserSetting.ReferLicence.ReferLevelSetting
                        .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                        .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                    End With

                    With .AuthUserSetting.ReferLicence.ReferGroupSetting
                        Dim objRefLicenceGroup As DataObjectV72.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        ' Reference groups are not copied from the source. Twenty groups are
                        ' appended, with ReferGroupNo set to the strings "1" through "20".
                        For i As Integer = 1 To 20
                            objRefLicenceGroup = New DataObjectV72.Device.UserAuth.Parameter.CUserReferLicenceGroup()
                            objRefLicenceGroup.ReferGroupNo = i.ToString()
                            .ReferGroupList.Add(objRefLicenceGroup)
                        Next
                    End With
                    ' The V64 edit flag is translated through CCommon.GetEditFlag rather than
                    ' copied directly.
                    .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                    .IsExecuteCounterClear = source.IsExecuteCounterClear
                End With
                ' 結果を返す
                ConvertItem = objResultParam
                Return objResultParam
            End If
        End Function
#End Region

#Region "ConvertAuthUserSetting(CAuthUserSetting) As CAuthUserSetting"
        ''' <summary>
        ''' 認証ユーザー別設定情報を変換処理
        ''' </summary>
        ''' <param name="source">CAuthUserSetting(変換前)</param>
        ''' <returns>CAuthUserSetting(変換後)</returns>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV64.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting, oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting

            ' dest is ByRef, so a caller passing a variable receives the new object; ConvertItem
            ' passes Nothing and uses only the return value.
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting()
            End If
            With dest
                ' Scalar fields, including Password, are copied unchanged, and source must not be
                ' Nothing.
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

                ' The nested objects of dest are written into, not reassigned, so they must
                ' already exist on the target.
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

                ' 2011/12/13 GUI設計反映 Start
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    ' 2012/12/03 ZX開発 Start
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    ' 2012/12/03 ZX開発 End
                    ' 2012/02/03 ZX開発 Start
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    ' 2012/02/03 ZX開発 End
                    ' 2012/10/22 Mobile Print対応 Start
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    ' 2012/10/22 Mobile Print End
                    ' 2014/04/15 JobCenter対応 Start
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    ' 2014/04/15 JobCenter対応 End
                    ' 2014/04/14 本体WebBrowser対応 Start
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    ' 2014/04/14 本体WebBrowser対応 End
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload
                    ' On a colour-capable device, the three colour-sensitive limits are copied
                    ' exactly as they are.
                    If Not IsMonochrome Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        ' On a monochrome device, "BlackOnly" is widened to "All" and any other
                        ' value passes through. For example, EnableCopy2 "BlackOnly" becomes
                        ' "All", while a different value is kept as is.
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
                    ' Scan and fax limits are copied the same way whether or not the device is
                    ' monochrome.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
                ' 2011/12/13 GUI設計反映 End


                With .BoxNumberLimit
                    ' Both pairs of box-number fields are carried over, so either form can be read
                    ' on the V72 side.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With

            ' Returns the same object that dest now refers to.
            ConvertAuthUserSetting = dest
        End Function
#End Region


#Region "CounterをCounterに変換処理、CTypeCounter->CTypeCounter"
        ''' <summary>
        ''' CounterをCounterに変換処理
        ''' </summary>
        ''' <param name="source">CTypeCounter(変換前)</param>
        ''' <returns>CTypeCounter(変換後)</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV64.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter

            ' Allocates a target only when none is supplied; an existing dest is overwritten in
            ' place.
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
                ' Only the type and count are carried over, and source must not be Nothing.
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            ConvertTypeCounter = dest
        End Function
#End Region

#Region "ConvertSizeCounter(CSizeCounter) As CSizeCounter"
        ''' <summary>
        ''' CounterをCounterに変換処理
        ''' </summary>
        ''' <param name="source">CSizeCounter(変換前)</param>
        ''' <returns>CSizeCounter(変換後)</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV64.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter

            ' Works the same way as ConvertTypeCounter: it reuses a supplied dest or creates one
            ' when Nothing is passed.
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounter()
            End If
            With dest
                ' The size code and count are copied unchanged into the target.
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            ConvertSizeCounter = dest
        End Function
#End Region

#End Region

    End Class
End Namespace
