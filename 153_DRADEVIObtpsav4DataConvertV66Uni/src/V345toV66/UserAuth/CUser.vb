' Converts user-authentication records from the V345 data objects into their V66 counterparts.
' CreateCollection builds a fresh V66 list, while MoveCollection writes converted users into
' existing slots of a V66 list. Both go through ConvertItem, which builds the per-user setting
' with ConvertAuthUserSetting and the counter lists with ConvertTypeCounter and
' ConvertSizeCounter. The CAppOption passed in decides whether an enabled V345 function maps to
' colour or black-only access in V66.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V345toV66.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V345toV66.UserAuth
    ''' <summary>
    '''  CUserInfo型変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser

        ''' <summary>
        ''' コレクション型変換（新規リスト生成）
        ''' </summary>
        ''' <param name="sourceList">変換対象引数</param>
        ''' <returns>変換済みコレクション</returns>
        ''' <remarks>コレクション型変換を行う。<br/>
        ''' コレクションは新規で生成される。</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV345.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption) _
                                                                As CUserInfoCollection
            ' Each source item gets a brand-new V66 object because ConvertItem is given Nothing as
            ' its target; an empty source yields an empty list.
            Dim listDest As New CUserInfoCollection

            For Each itemSource As DataObjectV345.Device.UserAuth.CUserInfo In sourceList
                ' A Nothing element in the source makes ConvertItem return Nothing, so that
                ' Nothing is added to the result at the same position.
                listDest.Add(ConvertItem(itemSource, Nothing, oAppOption))
            Next

            Return listDest
        End Function

        ''' <summary>
        ''' コレクション型変換（同一リストへの移動）
        ''' </summary>
        ''' <param name="sourceList">変換対象</param>
        ''' <param name="destList">変換先</param>
        ''' <param name="intStartIndex">変換元が開始するIndex</param>
        ''' <returns>変換した数</returns>
        ''' <remarks>コレクション型変換を行う。<br/>
        ''' コレクションは新規で生成されず既存のコレクションに移動する。<br/></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV345.Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As CAppOption) _
                                                                As Integer
            ' aryIndex holds the destList positions that may be overwritten, and intLen counts
            ' them; intConvCnt counts the source items actually written and becomes the return
            ' value.
            Dim iLoopCnt1 As Integer
            Dim intDestNotDeleteCnt As Integer              'src側：削除されずに残る件数
            Dim aryIndex() As Integer = Nothing
            Dim intLen As Integer = 0
            Dim intConvCnt As Integer = 0

            ' 削除されずに残るidxのabbrevList内での、対応するsrc側idxの配列
            If intStartIndex <= destList.Count - 1 Then
                ' Only destList items from intStartIndex onward whose V66 flag is Appended or
                ' Registered become target slots; a start index past the last item leaves no
                ' slots, and the method returns 0.
                For iLoopCnt1 = intStartIndex To destList.Count - 1
                    '処理対象条件
                    Select Case destList(iLoopCnt1).EditFlag
                        Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered

                            ' The array grows by one element per matching item, so after the loop
                            ' aryIndex(0 To intLen-1) lists the slots in ascending destList order.
                            ReDim Preserve aryIndex(intLen)
                            aryIndex(intLen) = iLoopCnt1
                            intLen += 1
                    End Select
                Next
            End If

            ' With no slots collected, the source is not read at all, and nothing in destList
            ' changes.
            If intLen > 0 Then
                'srcのabbrevListをループして、tgt含めた該当experssを更新する。
                For Each abbrevSource As DataObjectV345.Device.UserAuth.CUserInfo In sourceList
                    '処理対象条件
                    Select Case abbrevSource.EditFlag
                        ' The nth source item flagged Add, Edit or Recover is written into the nth
                        ' collected slot. Items with any other flag are skipped and take no slot.
                        ' Source and target must therefore list the same users in the same order.
                        ' Once every slot is filled, the remaining items are not moved.
                        Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended,
                            DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified,
                            DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Registered

                            ' Example: slots {2, 4} give intLen = 2; source flags Modified, other,
                            ' Appended, Registered write into slots 2 and 4, then the Registered
                            ' item stops the loop and 2 is returned.
                            If intConvCnt >= intLen Then Exit For
                            ' The existing V66 object is updated in place, so it keeps its
                            ' position and identity in destList rather than being replaced.
                            ConvertItem(abbrevSource, destList(aryIndex(intConvCnt)), oAppOption)
                            intConvCnt += 1
                    End Select
                Next
            End If

            ' The count equals the number of target slots that were overwritten and is never more
            ' than intLen.
            intDestNotDeleteCnt = intConvCnt
            Return intDestNotDeleteCnt
        End Function

        ''' <summary>
        ''' CUserInfo型変換
        ''' </summary>
        ''' <param name="source">変換対象</param>
        ''' <param name="dest">変換先。Nullの場合、新規生成する</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DataObjectV66.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As CAppOption) _
                                                            As DataObjectV66.Device.UserAuth.CUserInfo
            ' A missing source item converts to Nothing instead of an empty V66 user.
            If (source Is Nothing) Then
                Return Nothing
            End If

            'Addの場合
            If (dest Is Nothing) Then
                ' When the caller passes a target, its fields are overwritten below and any member
                ' that is not assigned keeps its previous value.
                dest = New DataObjectV66.Device.UserAuth.CUserInfo
            End If

            Dim iLoopCnt1 As Integer
            Dim iLoopCnt2 As Integer
            Dim licensegrp As CUserReferLicenceGroup

            With dest
                '**********************************************
                ' AuthUserSetting
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                ' Only card-authentication data is copied; for any other DeviceAuthMethod,
                ' dest.UserAuthData is left as it was, and it must already exist because it is
                ' dereferenced without a check.
                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        'CardAuth
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            ' The card data goes onto the AuthUserSetting just created above, so
                            ' this must stay after the ConvertAuthUserSetting call or it would be
                            ' overwritten.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If

                    End With
                End If
                '**********************************************

                '**********************************************
                ' AuthCounter
                If (Not source.AuthCounter Is Nothing) Then
                    ' A new counter object replaces any existing one; if the source has no
                    ' AuthCounter, dest keeps its previous counter.
                    .AuthCounter = New CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        iLoopCnt1 = 0
                        'copy TotalCounterList
                        .TotalCounterList = New CTypeCounterCollection
                        ' Each of the five counter lists is rebuilt element by element in source
                        ' order, and each source list is read without a null check.
                        For iLoopCnt1 = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(iLoopCnt1), Nothing))
                        Next
                        'copy CopyCounterList
                        .CopyCounterList = New CTypeCounterCollection
                        For iLoopCnt1 = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(iLoopCnt1), Nothing))
                        Next
                        'copy PrintCounterList
                        .PrintCounterList = New CTypeCounterCollection
                        For iLoopCnt1 = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(iLoopCnt1), Nothing))
                        Next
                        'copy ScanFaxCounterList
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For iLoopCnt1 = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(iLoopCnt1), Nothing))
                        Next
                        'copy TotalSizeCounterList
                        .TotalSizeCounterList = New CSizeCounterCollection
                        For iLoopCnt1 = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(iLoopCnt1), Nothing))
                        Next
                    End With    'End .AuthCounter


                    '■ 機能制限参照設定
                    ' 機能制限使用設定/機能制限参照レベル設定
                    With .AuthUserSetting.ReferLicence.ReferLevelSetting
                        ' These reference-licence settings sit inside the AuthCounter block, so
                        ' they are copied only when the source user has an AuthCounter.
                        .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                        .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                    End With

                    '機能制限参照グループ設定
                    With .AuthUserSetting.ReferLicence.ReferGroupSetting
                        ' Twenty groups are appended, numbered "1" to "20" as strings; no group
                        ' data is taken from the source.
                        For iLoopCnt2 = 1 To 20
                            licensegrp = New CUserReferLicenceGroup
                            licensegrp.ReferGroupNo = iLoopCnt2.ToString()
                            .ReferGroupList.Add(licensegrp)
                        Next
                    End With    'End .ReferGroupSetting
                End If

                '********************************************************
                '* 共通
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                ' The edit flag is translated by CCommon.GetEditFlag rather than copied, because
                ' the source and target use separate enum types.
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With


            ' The returned object is the one passed in when dest was supplied, otherwise the one
            ' created at the start.
            Return dest
        End Function

        ''' <summary>
        ''' CAuthUserSetting型単項目変換
        ''' </summary>
        ''' <param name="source">変換対象</param>
        ''' <param name="dest">変換先。Nullの場合、新規生成する</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByVal oAppOption As CAppOption) _
                                                                        As DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is ByRef, so a caller passing a variable set to Nothing gets that variable
            ' pointed at the new instance as well as the return value.
            If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.Parameter.CAuthUserSetting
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
                ' The check reads the TrackName just copied, so a source TrackName of "Sales"
                ' gives "On" and an empty or Nothing name gives "Off".
                If Not String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                '機能制限設定/機能制限
                With .FunctionLimit
                    ' Box, manual address input and scan-to-USB keep only their Boolean; the other
                    ' five functions also get a string setting derived below.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    'ソース
                    If source.FunctionLimit.IsEnablePrint Then
                        ' The rule is the same for all five functions: disabled gives "Off";
                        ' enabled gives "All" when BulkFunctionConvertTrueIsColor is set,
                        ' otherwise "BlackOnly". A V345 print flag of True with the option False
                        ' thus becomes "BlackOnly".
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

                '機能制限設定/印刷回数制限
                With .TotalPrint
                    ' From here on, each limit block is copied field for field with no conversion;
                    ' the source and target sub-objects are dereferenced directly and must not be
                    ' Nothing.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                '機能制限設定/印刷カラー制限/印刷カラー/白黒印刷
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                '機能制限設定/印刷カラー制限/印刷カラー/カラー印刷
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                '機能制限設定/カラー送信制限
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                '機能制限設定/ボックス作成制限
                With .BoxNumberLimit
                    ' Both pairs of box-limit fields are copied as they stand, with no value
                    ' derived from one pair to the other.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' CTypeCounter型単項目変換
        ''' </summary>
        ''' <param name="source">変換対象</param>
        ''' <param name="dest">変換先。Nullの場合、新規生成する</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter) _
                                                                    As DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
            ' Only the counter type and count are carried over; a Nothing source element would
            ' fail on the first read.
            If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' CSizeCounter型単項目変換
        ''' </summary>
        ''' <param name="source">変換対象</param>
        ''' <param name="dest">変換先。Nullの場合、新規生成する</param>
        ''' <returns>変換先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV345.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter) _
                                                                    As DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
            ' Only the size code and count are carried over, in the same create-if-missing pattern
            ' as ConvertTypeCounter.
            If dest Is Nothing Then dest = New DataObjectV66.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class

End Namespace
