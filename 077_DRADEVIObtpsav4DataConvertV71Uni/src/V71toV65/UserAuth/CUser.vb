' Converts user-account records from the V71 data objects into V65 ones. CreateCollection builds a
' new V65 collection from every source record, while MoveCollection rewrites chosen destination
' records in place; both pass each record to ConvertItem. ConvertItem builds the account setting
' through ConvertAuthUserSetting, copies card data, rebuilds the counter lists with
' ConvertTypeCounter and ConvertSizeCounter, and then fills the refer-level and refer-group
' settings on the new setting object. Those later writes must come after ConvertAuthUserSetting,
' because that call replaces the whole setting object. The conversion options reach only the three
' print-related function limits, through CCommon.
Imports V71 = DRADEVIO.bt.psa.v4.DataObjectV71
Imports V65 = DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV65.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption


Namespace V71toV65.UserAuth
    ''' <summary>
    ''' ユーザーアカウント制御情報(CUserInfo)データ変換
    ''' </summary>
    Public Class CUser
        ''' <summary>
        ''' コレクションの作成
        ''' </summary>
        ''' <param name="sourceList">コレクション</param>
        ''' <param name="oAppOption">アプリケーション</param>
        ''' <returns>CUserInfoCollection</returns>
        Public Shared Function CreateCollection(sourceList As V71.Device.UserAuth.CUserInfoCollection, _
                                                oAppOption As CAppOption) As CUserInfoCollection

            ' The result follows source order, and an empty source gives an empty collection.
            Dim destList As New CUserInfoCollection

            For Each item As V71.Device.UserAuth.CUserInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem create each V65 record. A Nothing
                ' source item comes back as Nothing and is added as such.
                destList.Add(ConvertItem(item, Nothing, oAppOption))
            Next

            Return destList

        End Function
        ''' <summary>
        ''' コレクションの更新
        ''' </summary>
        ''' <param name="sourceList">ソース側コレクション</param>
        ''' <param name="destList">デスト側コレクション</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>更新された件数</returns>
        Public Shared Function MoveCollection(sourceList As V71.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As CUserInfoCollection, _
                                              intStartIndex As Integer,
                                              oAppOption As CAppOption) As Integer

            ' i walks the destination, iCount counts the reusable slots, and arrDestIndex stores
            ' their positions in ascending order.
            Dim i As Integer
            Dim iCount As Integer = 0
            Dim arrDestIndex As Integer() = Nothing

            '--------------------------------------------------
            ' choose the list of destlist item that update(add and delete)
            '--------------------------------------------------
            Dim iDestCount As Integer = 0
            ' iDestCount is both the index of the next slot to fill and the count that is
            ' returned.
            With destList
                ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
                If intStartIndex < .Count Then

                    For i = intStartIndex To .Count - 1
                        ' Destination records flagged Appended or Deleted, from intStartIndex on,
                        ' are the slots that may be overwritten. All other records are left
                        ' untouched.
                        Select Case .Item(i).EditFlag
                            Case V65.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 V65.Device.Common.CEnumDefine.EEditFlag.Deleted

                                ' add element
                                ReDim Preserve arrDestIndex(iCount)

                                ' assign
                                arrDestIndex(iCount) = i
                                ' arrDestIndex was grown by one with ReDim Preserve, so earlier
                                ' positions are kept and arrDestIndex(k) is the k-th qualifying
                                ' slot.
                                iCount += 1

                        End Select
                    Next

                    '--------------------------------------------------
                    ' compare destlist list and sourcelist list
                    '--------------------------------------------------
                    If iCount > 0 Then
                        Dim item As V71.Device.UserAuth.CUserInfo
                        '--------------------------------------------------
                        ' moveing the list to destlist
                        '--------------------------------------------------
                        For Each item In sourceList

                            ' Only Registered and Modified source records are copied. Records with
                            ' any other flag, including Appended, are skipped without using a
                            ' slot.
                            Select Case item.EditFlag
                                Case V71.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     V71.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     V71.Device.Common.CEnumDefine.EEditFlag.Registered
                                    ' Each qualifying source item overwrites the next collected
                                    ' slot in order, until the ADD or DELETE slots run out. The slot
                                    ' object is changed in place, which is why the return value of
                                    ' ConvertItem is not needed.
                                    If iDestCount >= iCount Then Exit For
                                    ' Example: with intStartIndex 0 and destination flags
                                    ' Appended, Registered and Deleted, the slots are {0, 2}. If
                                    ' the source holds Modified, Appended and Registered records,
                                    ' the first goes to index 0, the Appended one is skipped, and
                                    ' the Registered one goes to index 2, so 2 is returned.
                                    ConvertItem(item, .Item(arrDestIndex(iDestCount)), oAppOption)
                                    iDestCount += 1
                            End Select

                        Next
                    End If
                    ' end if iCount 
                End If
                ' end if intStartIndex
            End With

            ' Returns 0 when no destination slot qualifies. Otherwise the result is never more
            ' than the number of slots found.
            Return iDestCount

        End Function
        ''' <summary>
        ''' CUserInfo
        ''' </summary>
        ''' <param name="oAppOption">アプリケーション</param>
        Public Shared Function ConvertItem(source As V71.Device.UserAuth.CUserInfo, _
                                           dest As V65.Device.UserAuth.CUserInfo, _
                                           oAppOption As CAppOption) As V65.Device.UserAuth.CUserInfo

            ' A Nothing source returns Nothing without touching dest.
            If source Is Nothing Then
                Return Nothing
            Else
                If dest Is Nothing Then
                    ' A given dest is updated in place and returned, which MoveCollection relies
                    ' on.
                    dest = New V65.Device.UserAuth.CUserInfo
                End If
            End If

            With dest
                '=====================================
                'ユーザ認証設定
                '=====================================
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                ' AuthUserSetting has just been replaced by a new object. Every later write into
                ' it lands on that new object, and nothing from dest's previous setting survives.
                If Not source.UserAuthData Is Nothing Then
                    ' UserAuthData is written inside dest's existing object rather than replaced,
                    ' so dest must already provide one.
                    With .UserAuthData

                        ' Authentication data is copied only for the "CardAuth" method. For any
                        ' other method, dest's existing UserAuthData values are left as they are.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then

                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' The card data goes onto the setting built above, because
                            ' ConvertAuthUserSetting does not copy it. Doing this before that call
                            ' would let the replacement setting drop it.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData

                        End If

                    End With
                End If
                '=====================================
                '認証カウンタ
                '=====================================
                If Not source.AuthCounter Is Nothing Then

                    ' When the source has a counter, a new counter replaces dest's. Without one,
                    ' dest keeps its earlier counter.
                    .AuthCounter = New V65.Device.UserAuth.Parameter.CAuthCounter

                    With .AuthCounter

                        '-----------------------------------
                        '共通情報
                        '-----------------------------------
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim i As Integer = 0
                        '-----------------------------------
                        '総通算カウンタ
                        '-----------------------------------
                        .TotalCounterList = New V65.Device.UserAuth.Parameter.CTypeCounterCollection

                        ' All five counter lists are rebuilt from scratch in source order. Each
                        ' source list must be non-null, and an empty one yields an empty V65 list.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        '-----------------------------------
                        'コピー枚数カウンタリスト
                        '-----------------------------------
                        .CopyCounterList = New V65.Device.UserAuth.Parameter.CTypeCounterCollection

                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        '-----------------------------------
                        'プリント枚数カウンタリスト
                        '-----------------------------------
                        .PrintCounterList = New V65.Device.UserAuth.Parameter.CTypeCounterCollection

                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        '-----------------------------------
                        '送信枚数カウンタリスト
                        '-----------------------------------
                        .ScanFaxCounterList = New V65.Device.UserAuth.Parameter.CTypeCounterCollection

                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        '-----------------------------------
                        '総プリントラージサイズカウンタ
                        '-----------------------------------
                        .TotalSizeCounterList = New V65.Device.UserAuth.Parameter.CSizeCounterCollection

                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            ' Size counters go through ConvertSizeCounter, which copies a size
                            ' code and count instead of a counter type.
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With

                End If

                '=====================================
                '利用可能権限レベルの設定
                '=====================================
                With .AuthUserSetting.ReferLicence.ReferLevelSetting

                    ' source.AuthUserSetting.ReferLicence must be set here.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel

                End With
                '=====================================
                '参照可能グループ設定
                '=====================================
                With .AuthUserSetting.ReferLicence.ReferGroupSetting

                    ' Refer-group entries are not taken from the source. Twenty groups numbered
                    ' "1" to "20" are appended to the new setting's ReferGroupList, with only
                    ' ReferGroupNo set on each.
                    Dim referGroup As V65.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    Dim i As Integer
                    For i = 1 To 20
                        referGroup = New V65.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        referGroup.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(referGroup)
                    Next

                End With

                '=====================================
                '対象レコードの編集状態を示すフラグ
                '=====================================
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                ' The edit flag is mapped through CCommon.GetEditFlag because V71 and V65 use
                ' separate enumeration types. The counter-clear request is copied as is.
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest
        End Function
        ''' <summary>
        ''' CAuthUserSetting
        ''' </summary>
        ''' <param name="oAppOption">アプリケーション</param>
        Public Shared Function ConvertAuthUserSetting(source As V71.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As V65.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      oAppOption As CAppOption) As V65.Device.UserAuth.Parameter.CAuthUserSetting
            ' A Nothing dest gets a new setting. Because dest is ByRef, a caller's variable also
            ' sees the new object.
            If dest Is Nothing Then
                dest = New V65.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            With dest

                ' Account identity, password and track fields are copied unchanged. ReferLicence
                ' and CardAuthData are not set here; ConvertItem fills the refer settings and, for
                ' card authentication, CardAuthData.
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

                ' The limit groups are written into dest's existing sub-objects, so a new
                ' CAuthUserSetting must already provide each of them. Each matching source
                ' sub-object must be non-null.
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
                '機能制限設定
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
                    ' Only these three print-related limits go through
                    ' CCommon.ConvertFunctionLimitV71toV65forPrint together with the options. The
                    ' other flags and the scan and fax settings are copied straight across.
                    .EnableCopy2 = CCommon.ConvertFunctionLimitV71toV65forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    .EnablePrint2 = CCommon.ConvertFunctionLimitV71toV65forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    .EnablePrintSend2 = CCommon.ConvertFunctionLimitV71toV65forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
                'ボックス番号使用制限設定
                With .BoxNumberLimit
                    ' Box-number limits are copied field by field, both the on/off pair and the
                    ' limit values.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With

            Return dest

        End Function
        ''' <summary>
        ''' CTypeCounter
        ''' </summary>
        Public Shared Function ConvertTypeCounter(source As V71.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As V65.Device.UserAuth.Parameter.CTypeCounter) _
                                                  As V65.Device.UserAuth.Parameter.CTypeCounter
            ' Only the counter type and count are copied, and source must be non-null. A Nothing
            ' dest is replaced by a new object, which is also returned.
            If dest Is Nothing Then
                dest = New V65.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function
        ''' <summary>
        ''' CSizeCounter
        ''' </summary>
        Public Shared Function ConvertSizeCounter(source As V71.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As V65.Device.UserAuth.Parameter.CSizeCounter) _
                                                  As V65.Device.UserAuth.Parameter.CSizeCounter
            ' Only the size code and count are copied, and source must be non-null. A Nothing dest
            ' is replaced by a new object, which is also returned.
            If dest Is Nothing Then
                dest = New V65.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class

End Namespace
