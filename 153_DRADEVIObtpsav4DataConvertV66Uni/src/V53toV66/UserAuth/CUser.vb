' Converts user authentication records from the V53 data objects into V66 data objects.
' CreateCollection builds a new V66 collection, while MoveCollection writes converted source items
' into existing destination entries flagged Appended; both send every item through ConvertItem.
' ConvertItem hands the settings block to ConvertAuthUserSetting and each counter entry to
' ConvertTypeCounter or ConvertSizeCounter. Each of these helpers creates its destination when
' given Nothing and returns it, so a caller may fill an existing object or take a new one. The
' application option and monochrome flag are passed down the whole chain, and only
' ConvertAuthUserSetting reads the monochrome flag.
Namespace V53toV66.UserAuth
    Public Class CUser


        ''' <summary>
        ''' コレクションへの変換
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV66.Device.UserAuth.CUserInfoCollection

            ' The result has one entry per source item, in source order; a Nothing source item
            ' becomes a Nothing entry, because ConvertItem returns Nothing for it.
            Dim destList As New DataObjectV66.Device.UserAuth.CUserInfoCollection()

            For Each sourceItem As DataObjectV53.Device.UserAuth.CUserInfo In sourceList
                ' Nothing is passed as the destination, so ConvertItem builds a fresh V66 item for
                ' each source item.
                destList.Add(ConvertItem(sourceItem, Nothing, oAppOption, IsMonochrome))
            Next


            Return destList

        End Function

        ''' <summary>
        ''' コレクション同士の変換
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DataObjectV66.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As Integer

            ' Index walks the destination from intStartIndex to its last entry.
            Dim Index As Integer
            ' Holds the positions of destination entries flagged Appended at or after
            ' intStartIndex. It grows by one element per match through ReDim Preserve and stays
            ' Nothing when there is no match.
            Dim intNewItemIndexArray() As Integer = Nothing


            Dim intNewItemCount As Integer = 0
            ' This is the next slot to fill, and at return it is the number of slots filled.
            Dim intNewStartIndex As Integer = 0

            '新規の追加分をキャッシュ
            With destList
                ' If intStartIndex is past the last entry, or the destination is empty, nothing is
                ' changed and 0 is returned.
                If intStartIndex <= .Count - 1 Then

                    For Index = intStartIndex To .Count - 1
                        ' 編集種類をチェック
                        Select Case .Item(Index).EditFlag
                            Case psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
                            Case psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
                            Case Else
                                ' Entries with any other edit flag are not targets and are left
                                ' untouched.
                                Continue For
                        End Select

                        ReDim Preserve intNewItemIndexArray(intNewItemCount)

                        intNewItemIndexArray(intNewItemCount) = Index
                        intNewItemCount += 1
                    Next


                    ' Source items are read only when at least one target slot exists. Otherwise
                    ' the source list is not walked at all.
                    If intNewItemCount > 0 Then

                        '新規データを移し変え
                        For Each sourceitem As DataObjectV53.Device.UserAuth.CUserInfo In sourceList

                            Select Case sourceitem.EditFlag

                                Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Source items flagged AS_IS, DELETE or UPDATE fill the
                                    ' pending entries in order, so the nth such item goes to the
                                    ' nth ADD or INSERT entry; other source flags are skipped.
                                    ' Once every slot is filled, the remaining items are not
                                    ' moved.
                                    If intNewStartIndex >= intNewItemCount Then Exit For
                                    ' The existing destination entry is passed as dest, so
                                    ' ConvertItem overwrites its fields in place and keeps the
                                    ' object in the collection. The return value is not needed.
                                    ConvertItem(sourceitem, .Item(intNewItemIndexArray(intNewStartIndex)), oAppOption, IsMonochrome)
                                    intNewStartIndex += 1

                            End Select

                        Next
                    End If
                End If

            End With

            ' For example, a destination of five entries with start index 2, where entries 2 and 4
            ' are Appended, gives slots {2, 4}. A source of Registered, Appended, Modified,
            ' Deleted fills 2 from the first item and 4 from the third, then stops and returns 2.
            Return intNewStartIndex

        End Function

        ''' <summary>
        ''' アイテム単位の変換メソッド
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <param name="oAppOption"></param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CUserInfo, ByVal dest As DataObjectV66.Device.UserAuth.CUserInfo, _
                                        ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV66.Device.UserAuth.CUserInfo


            ' A Nothing source returns Nothing and leaves any given dest unchanged.
            If source Is Nothing Then Return Nothing
            ' A given dest is updated in place, which is how MoveCollection reuses its entries;
            ' otherwise a new item is created.
            If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.CUserInfo()

            Dim lngIndex As Integer
            Dim i As Integer
            Dim destReferLicenceGroup As DataObjectV66.Device.UserAuth.Parameter.CUserReferLicenceGroup


            With dest

                ' AuthUserSetting is always replaced by a new object built from the source, so any
                ' settings dest held before are dropped. The card data and refer-licence steps
                ' below write into this new object, so they must come after this line.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)


                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        ' Only the "CardAuth" method copies authentication data. Any other method
                        ' leaves dest's UserAuthData as it was, and that object must already exist
                        ' on dest.
                        Select Case source.UserAuthData.DeviceAuthMethod
                            Case "CardAuth"

                                .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                .AuthNo = source.UserAuthData.AuthNo
                                .AuthDataSize = source.UserAuthData.AuthDataSize
                                .AuthData = source.UserAuthData.AuthData
                                .CardType = source.UserAuthData.CardType
                                ' This copies card data straight from the source settings into the
                                ' block built above, which ConvertAuthUserSetting itself does not
                                ' copy.
                                dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End Select
                    End With
                End If


                ' Counters are set only when the source has counter data; otherwise dest keeps its
                ' own.
                If source.AuthCounter IsNot Nothing Then

                    ' A new counter object replaces dest's. Each list is rebuilt entry by entry
                    ' from the source, so the counts always match the source. Every source list
                    ' must be non-null.
                    .AuthCounter = New DataObjectV66.Device.UserAuth.Parameter.CAuthCounter()
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        lngIndex = 0
                        '累計ｶｳﾝﾀ情報の設定.
                        .TotalCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For lngIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(lngIndex), Nothing))
                        Next
                        '累計Copyｶｳﾝﾀ情報の設定.
                        .CopyCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For lngIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(lngIndex), Nothing))
                        Next
                        '累計Printｶｳﾝﾀ情報の設定.
                        .PrintCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For lngIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(lngIndex), Nothing))
                        Next
                        '累計ScanFaxｶｳﾝﾀ情報の設定.
                        .ScanFaxCounterList = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For lngIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(lngIndex), Nothing))
                        Next
                        '用紙サイズ別カウント情報の設定.
                        .TotalSizeCounterList = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For lngIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(lngIndex), Nothing))
                        Next
                    End With

                End If

                ' The refer level is copied from the source, whose ReferLicence and
                ' ReferLevelSetting must not be Nothing.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    ' Twenty groups numbered "1" to "20" as strings are appended to the new
                    ' settings object's list. Only the number is set, and the source's own refer
                    ' groups are not read.
                    For i = 1 To 20
                        destReferLicenceGroup = New DataObjectV66.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        destReferLicenceGroup.ReferGroupNo = i.ToString()
                        .ReferGroupList.Add(destReferLicenceGroup)
                    Next
                End With

                ' The edit flag is translated by the shared helper rather than assigned, because
                ' the V53 and V66 flags are separate enum types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest

        End Function

        ''' <summary>
        ''' 詳細設定
        ''' </summary>
        ''' <param name="dest"></param>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                            ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                            ByVal oAppOption As psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting

            ' Because dest is ByRef, a caller passing a Nothing variable receives the new object.
            ' ConvertItem passes a literal Nothing and so relies on the return value. The source
            ' and each of its nested blocks are read without checks, so none may be Nothing.
            If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting()

            With dest
                ' 認証-ﾕｰｻﾞ設定（ﾎﾞｯｸｽ内.認証データ.認証-ﾕｰｻﾞ設定)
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

                'Totalのプリント出力制限
                With .TotalPrint
                    ' The total print limit carries only a limit and its switch, unlike the
                    ' black-and-white and colour blocks, which also copy IsPrint.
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
                ''Colorスキャンｌ ＯＮ／ＯＦＦ設定
                With .ColorSend
                    ' Only the send switch is copied for colour sending.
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

                    ' On colour devices the copy, print and print-send settings are copied
                    ' unchanged.
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        ' On monochrome devices a "BlackOnly" value becomes "All", and other
                        ' values are copied. For example, a source EnableCopy2 of "BlackOnly"
                        ' gives "All". The same rule is applied to print and print-send below.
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

                    ' Scan and fax-send settings are copied unchanged whether or not the device is
                    ' monochrome.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

                'ユーザボックス最大数に関する制限
                With .BoxNumberLimit
                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied as
                    ' they are.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' 機能別・カウンター情報
        ''' </summary>
        ''' <param name="dest"></param>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, _
                                                            ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter

            ' ConvertItem always passes Nothing, so a new counter is created each time. The source
            ' must not be Nothing.
            If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounter()


            With dest
                ' 機能別・カウンター情報（ﾎﾞｯｸｽ内.認証データ.機能別・カウンター情報)
                .CounterType = source.CounterType
                ' Only the counter type and its count are carried over.
                .Count = source.Count

            End With

            Return dest


        End Function

        ''' <summary>
        ''' 用紙サイズ別・カウンター情報
        ''' </summary>
        ''' <param name="dest"></param>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, _
                                                            ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter

            ' As with type counters, ConvertItem passes Nothing, so each size counter is new. The
            ' source must not be Nothing.
            If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounter()

            With dest
                ' 用紙サイズ別・カウンター情報（ﾎﾞｯｸｽ内.認証データ.用紙サイズ別・カウンター情報)
                .SizeCode = source.SizeCode
                ' Only the size code and its count are carried over.
                .Count = source.Count

            End With

            Return dest


        End Function

    End Class


End Namespace
