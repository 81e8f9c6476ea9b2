' Converts V53 user-authentication records into their V345 counterparts, either as a new
' collection or by writing into free entries of an existing one. CreateCollection and
' MoveCollection both go through ConvertItem. ConvertItem hands the settings block to
' ConvertAuthUserSetting and each counter entry to ConvertTypeCounter or ConvertSizeCounter. Each
' Convert helper fills a supplied destination object when one is given and creates one when it is
' Nothing, so the same code serves both fresh conversion and in-place overwrite. All methods are
' Shared and keep no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth

Namespace V53toV345.UserAuth
    ''' <summary>
    ''' Holds only Shared conversion methods and no instance state, so its methods can be called in
    ''' any order.
    ''' </summary>
    Public Class CUser

#Region "Collection"
        '-----------------------------------------------------------------------------
        '機能   :CUserInfoColectionData生成
        '引数   :CUserInfoColectionSource:変換元 
        'oAppOption:アプリオブジェクト
        '戻り値 :コレクション
        '機能説明:
        '備考:
        '-----------------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                                          ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV345.Device.UserAuth.CUserInfoCollection

            '--Object
            Dim destList As New DataObjectV345.Device.UserAuth.CUserInfoCollection

            '--コレクション先頭から最後へループ
            For Each sourceItem As DataObjectV53.Device.UserAuth.CUserInfo In sourceList
                ' Nothing is passed as the destination, so ConvertItem allocates a new V345 record
                ' for each source entry; the result keeps the source order and count, and a
                ' Nothing source entry is passed to Add as Nothing.
                destList.Add(ConvertItem(sourceItem, Nothing, oAppOption))
            Next

            '--Return
            Return destList
        End Function

        '-----------------------------------------------------------------------------
        '機能   :CUserInfoColectionオブジェクト変換
        '引数   :sourceList:変換元 
        'destList:変換先 
        'intStartIndex:変換開始Index
        'oAppOption:アプリオブジェクト
        '戻り値 :オブジェクト
        '機能説明:
        '備考:
        '-----------------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As DataObjectV345.Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            '--Variable
            Dim i As Integer
            ' intCnt counts the reusable destination slots found, and m counts how many of them
            ' have been overwritten; m is the return value.
            Dim intCnt As Integer = 0
            ' Holds the destList indexes of the reusable slots and grows by one element per slot
            ' through ReDim Preserve; it stays Nothing when no slot is found, which the intCnt
            ' check below guards.
            Dim intArray() As Integer = Nothing
            Dim m As Integer = 0

            '--読込データ有り、且つ変換先の件数が変換元より多い場合
            If intStartIndex < destList.Count Then
                ' Only entries from intStartIndex to the end are scanned, so earlier entries are
                ' never overwritten; when intStartIndex is at or past Count nothing is scanned and
                ' the method returns 0.
                For i = intStartIndex To destList.Count - 1
                    ' A destination entry counts as a free slot only when it is marked Deleted or
                    ' NotRegistered; entries in any other state keep their data.
                    Select Case destList.Item(i).EditFlag
                        Case EEditFlag.Deleted, EEditFlag.NotRegistered
                            ReDim Preserve intArray(intCnt)
                            intArray(intCnt) = i
                            intCnt = intCnt + 1
                    End Select
                Next
                ' Example: destList has 6 entries, intStartIndex is 2 and entries 3 and 5 are
                ' Deleted, so intArray becomes {3, 5}; the first two accepted source entries
                ' overwrite entries 3 and 5 in that order and 2 is returned, even if more source
                ' entries remain.
                If intCnt > 0 Then
                    '--コレクション先頭から最後へループ
                    For Each sourceItem As DataObjectV53.Device.UserAuth.CUserInfo In sourceList
                        ' Only source entries flagged Appended, Registered or Modified are moved;
                        ' others are skipped without using a slot.
                        Select Case sourceItem.EditFlag
                            Case EEditFlag.Appended, EEditFlag.Registered, EEditFlag.Modified
                                ' The slot check sits inside the accepted case, so the loop ends
                                ' at the first accepted entry that finds no slot left.
                                If m >= intCnt Then Exit For
                                ' ConvertItem writes into the existing destination object, so the
                                ' collection entry itself is updated and the return value is not
                                ' needed.
                                ConvertItem(sourceItem, destList.Item(intArray(m)), oAppOption)
                                m = m + 1
                        End Select
                    Next
                End If
            End If
            '--Return
            Return m
        End Function
#End Region

#Region "Item"
        '-----------------------------------------------------------------------------
        '機能   :CUserInfoItemData生成
        '引数   :source:変換元 
        'oAppOption:アプリオブジェクト
        '戻り値 :CUserInfo
        '機能説明:
        '備考:
        '-----------------------------------------------------------------------------
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.UserAuth.CUserInfo, _
                                            ByVal dest As DataObjectV345.Device.UserAuth.CUserInfo, _
                                            ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV345.Device.UserAuth.CUserInfo

            '--Nothing判定
            If source Is Nothing Then
                ' A Nothing source yields Nothing and leaves any supplied destination untouched.
                Return Nothing
            End If
            '--Variable
            Dim i As Integer
            '--NewData
            If dest Is Nothing Then
                ' With no destination a new record is built; otherwise the supplied object is
                ' updated in place and the same reference is returned.
                dest = New DataObjectV345.Device.UserAuth.CUserInfo
            End If

            '--Object
            With dest
                '-AuthUserSetting
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                '-UserAuthData
                If source.UserAuthData IsNot Nothing Then

                    ' This block assigns into the UserAuthData object the destination already has;
                    ' no new object is created for it here.
                    With .UserAuthData

                        ' Authentication data is copied only for card authentication with card
                        ' type Felica, Mifare or Hid; any other method or card type leaves the
                        ' destination's UserAuthData as it was.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            Select Case source.UserAuthData.CardType
                                Case "Felica", "Mifare", "Hid"
                                    .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                    .AuthNo = source.UserAuthData.AuthNo
                                    .AuthDataSize = source.UserAuthData.AuthDataSize
                                    .AuthData = source.UserAuthData.AuthData
                                    .CardType = source.UserAuthData.CardType
                                    ' This must come after AuthUserSetting is assigned above,
                                    ' because that assignment replaces the whole setting object
                                    ' and would discard a value written before it.
                                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                            End Select

                        End If

                    End With
                End If

                '-AuthCounter
                If source.AuthCounter IsNot Nothing Then
                    ' A new counter object replaces any existing one, so counters on a reused
                    ' destination are rebuilt from the source rather than merged.
                    .AuthCounter = New DataObjectV345.Device.UserAuth.Parameter.CAuthCounter

                    With .AuthCounter

                        .AuthNo = source.AuthCounter.AuthNo

                        .UserType = source.AuthCounter.UserType

                        i = 0
                        '件数を設定
                        .TotalCounterList = New DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each source counter list must exist even when empty, since its Count is
                        ' read; every entry is copied into a new V345 counter in the same order.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next i

                        .CopyCounterList = New DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next i

                        .PrintCounterList = New DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next i

                        .ScanFaxCounterList = New DataObjectV345.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next i

                        ' This list holds size-code entries, so it goes through ConvertSizeCounter
                        ' instead of ConvertTypeCounter.
                        .TotalSizeCounterList = New DataObjectV345.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next i

                    End With
                End If

                '閲覧固有権限追加項目 2014/09/08
                '-閲覧グループ_機能ごとの閲覧可能項目設定
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Requires ReferLicence and ReferLevelSetting to be present on both the source
                    ' setting and the setting ConvertAuthUserSetting produced, as they are read
                    ' without checks.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                '-閲覧グループ_詳細設定
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim UnityAuthUserReferLicenceGroupData As DataObjectV345.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ' Twenty group entries numbered "1" to "20" are appended with only their
                    ' number set; no group detail is read from the source, and entries already on
                    ' the list are kept because nothing is removed.
                    For i = 1 To 20
                        UnityAuthUserReferLicenceGroupData = New DataObjectV345.Device.UserAuth.Parameter.CUserReferLicenceGroup

                        UnityAuthUserReferLicenceGroupData.ReferGroupNo = i.ToString

                        .ReferGroupList.Add(UnityAuthUserReferLicenceGroupData)
                    Next
                End With

                ' The V53 edit flag goes through the shared GetEditFlag helper rather than a cast,
                ' so the destination flag follows that helper's mapping.
                .EditFlag = DataConvertV53.UnityToUnity.V53toV345.Common.CCommon.GetEditFlag(source.EditFlag)

                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            '--Return
            Return dest
        End Function

        '-----------------------------------------------------------------------------
        '機能   :CAuthUserSetting
        '引数   :oAppOption:アプリオブジェクト
        '戻り値 :CAuthUserSetting
        '機能説明:
        '備考:
        '-----------------------------------------------------------------------------
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CAuthUserSetting, _
                                            ByRef dest As DataObjectV345.Device.UserAuth.Parameter.CAuthUserSetting, _
                                            ByVal oAppOption As bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV345.Device.UserAuth.Parameter.CAuthUserSetting
            '--NewData
            If dest Is Nothing Then
                ' dest is ByRef, so when it is Nothing the caller's variable also receives the new
                ' object; ConvertItem passes Nothing and therefore always gets a fresh setting.
                dest = New DataObjectV345.Device.UserAuth.Parameter.CAuthUserSetting
            End If
            '--Object
            With dest
                ' source and its nested setting objects must not be Nothing, since there is no
                ' Nothing check before their members are read.
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password                  '#すべて抜けていたため追加 20091006
                .TargetTrackType = source.TargetTrackType    '#すべて抜けていたため追加 20091006
                .TrackID = source.TrackID                    '#すべて抜けていたため追加 20091006
                .TrackName = source.TrackName                '#すべて抜けていたため追加 20091006
                .IconID = source.IconID                      '#すべて抜けていたため追加 20091006

                '-TotalPrint
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                '-BwPrint
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                '-ColorPrint
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                '-ColorSend
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                '-FunctionLimit
                With .FunctionLimit
                    ' These boolean copies are only starting values: the Print, PrintSend, Copy,
                    ' Scan and FaxSend flags are overwritten below, so only Box,
                    ' AddressManualInput and ScanToUsb keep the copied value.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                End With
                '[officeint]
                With source.FunctionLimit
                    '-印刷
                    If .EnablePrint2 = "Off" Then
                        dest.FunctionLimit.IsEnablePrint = False
                    Else
                        dest.FunctionLimit.IsEnablePrint = True
                    End If

                    '-プリントアウト予約
                    If .EnablePrintSend2 = "Off" Then
                        dest.FunctionLimit.IsEnablePrintSend = False
                    Else
                        dest.FunctionLimit.IsEnablePrintSend = True
                    End If

                    '-コピー
                    If .EnableCopy2 = "Off" Then
                        dest.FunctionLimit.IsEnableCopy = False
                    Else
                        dest.FunctionLimit.IsEnableCopy = True
                    End If

                    '-スキャン
                    If .EnableScan2 = "Off" Then
                        dest.FunctionLimit.IsEnableScan = False
                    Else
                        dest.FunctionLimit.IsEnableScan = True
                    End If

                    '-FAX送信
                    If .EnableFaxSend2 = "Off" Then
                        dest.FunctionLimit.IsEnableFaxSend = False
                    Else
                        dest.FunctionLimit.IsEnableFaxSend = True
                    End If

                    'OfficeIntに制限がないため、Send,PrintはTrue
                    dest.ColorSend.IsSend = True
                    ' Together with ColorSend.IsSend above, these are forced to True after their
                    ' copies earlier in the method, so the source's IsSend and IsPrint values
                    ' never reach the destination.
                    dest.ColorPrint.IsPrint = True
                    dest.BwPrint.IsPrint = True
                End With

                '-BoxNumberLimit
                With .BoxNumberLimit
                    ' Both the boolean and the string form of the box limit are copied unchanged.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With

            ' Returns the same object now held in dest, whether supplied or created.
            Return dest
        End Function

        '-----------------------------------------------------------------------------
        '機能   :CTypeCounter生成
        '引数   :source:変換元 
        '戻り値 :CTypeCounter
        '機能説明:
        '備考:
        '-----------------------------------------------------------------------------
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter, _
                                       ByRef dest As DataObjectV345.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV345.Device.UserAuth.Parameter.CTypeCounter

            '--NewData
            If dest Is Nothing Then
                ' dest is ByRef, so a Nothing argument is replaced by the new counter in the
                ' caller's variable too; an existing counter is overwritten in place.
                dest = New DataObjectV345.Device.UserAuth.Parameter.CTypeCounter
            End If

            '--Object
            With dest
                .CounterType = source.CounterType
                ' Only the type and the count are carried over, and source must not be Nothing.
                .Count = source.Count
            End With

            Return dest
        End Function

        '-----------------------------------------------------------------------------
        '機能   :CSizeCounter生成
        '引数   :source:変換元 
        '戻り値 :CSizeCounter
        '機能説明:
        '備考:
        '-----------------------------------------------------------------------------
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter, _
                                       ByRef dest As DataObjectV345.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV345.Device.UserAuth.Parameter.CSizeCounter
            '--NewData
            If dest Is Nothing Then
                ' Same pattern as ConvertTypeCounter: a supplied counter is updated in place, a
                ' Nothing one is created, and only size code and count are copied.
                dest = New DataObjectV345.Device.UserAuth.Parameter.CSizeCounter
            End If

            '--Object
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
#End Region

    End Class

End Namespace
