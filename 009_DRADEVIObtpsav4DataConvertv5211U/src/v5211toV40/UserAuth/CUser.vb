' Converts user-authentication records from the V5211 data-object model into the V40 model.
' CreateCollection builds a new destination list by running each source item through ConvertItem.
' MoveCollection instead writes into existing destination items flagged Registered, starting at a
' given index. ConvertItem is the per-user step: it hands the settings block to
' ConvertAuthUserSetting and the counter lists to ConvertTypeCounter and ConvertSizeCounter, and
' maps the edit flag through CCommon.GetEditFlag. The application option object is passed down
' every path only so ConvertAuthUserSetting can decide how "BlackOnly" function limits become V40
' on/off flags.
Option Strict On
Imports System
Imports ObjectV5211 = DRADEVIO.bt.psa.v4.DataObjectV5211
Imports ObjectV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v2.Plugin


Namespace v5211toV40.UserAuth
    ''' <summary>
    ''' Holds only Shared functions and keeps no state between calls, so each method works solely on
    ''' the objects passed in.
    ''' </summary>
    Public Class CUser

        '-- シャローコピー(クローン)生成メソッド ---------------------------------------	
        '!!! 読み取り元オブジェクトコレクションと書き込み先オブジェクトコレクションの
        '    件数が異なる可能性がある為、読み取り元オブジェクトコレクションの内容から
        '    書き込み先オブジェクトコレクションにシャローコピーを生成して返す。
        '------------------------------------------------------------------------------
        '	
        '【関 数 名】CreateCollection
        '【機能説明】
        '   読み取り元オブジェクトコレクションを参照し、書き込み先オブジェクト
        '   コレクションにコピーを生成して返す(キューは作成しない)
        '   
        '【　　引数】  Ｒ/Ｏ  CUserInfoCollection      読み取り元オブジェクトコレクション
        '               Ｒ/Ｏ  CAppOption 各アプリケーション固有設定
        '【　戻り値】  Ｒ/Ｏ  CUserInfoCollection      書き込み先オブジェクトコレクション
        '------------------------------------------------------------------------------
        Public Shared Function CreateCollection(ByVal sourceList As ObjectV5211.Device.UserAuth.CUserInfoCollection, _
                                            ByVal oAppOption As InterfaceDefine.AppOption.CAppOption) As ObjectV40.Device.UserAuth.CUserInfoCollection
            ' The result has one entry per source item, in source order, and an empty source gives
            ' an empty collection. Passing Nothing as the target makes ConvertItem build a fresh
            ' V40 object for each entry, and a Nothing source item adds Nothing, since ConvertItem
            ' returns Nothing for it.
            Dim destList As New ObjectV40.Device.UserAuth.CUserInfoCollection
            Dim scrItem As ObjectV5211.Device.UserAuth.CUserInfo
            For Each scrItem In sourceList
                destList.Add(CUser.ConvertItem(scrItem, Nothing, oAppOption))
            Next
            Return destList
        End Function

        '------------------------------------------------------------------------------	
        '【関 数 名】MoveCollection
        '【機能説明】
        '   書き込み先オブジェクトコレクションを参照し、編集はあるがキュー未作成の
        '   オブジェクト、及び未編集だがキュー未作成のオブジェクトを対象に		
        '   読み取り元オブジェクトコレクションの内容を移送する		
        '   
        '【　　引数】  Ｒ/Ｏ  CUserInfoCollection      読み取り元オブジェクトコレクション
        '               Ｒ/Ｗ  CUserInfoCollection      書き込み先オブジェクトコレクション
        '               Ｒ/Ｏ  Integer                  検査開始インデックス
        '               Ｒ/Ｏ  CAppOption 各アプリケーション固有設定
        '【　戻り値】  Integer  移送件数
        '------------------------------------------------------------------------------	
        Public Shared Function MoveCollection(ByVal sourceList As ObjectV5211.Device.UserAuth.CUserInfoCollection, _
                                          ByRef destList As ObjectV40.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal oAppOption As InterfaceDefine.AppOption.CAppOption) As Integer
            '不正パラメータチェック		
            If intStartIndex >= destList.Count Then Return 0
            ' queIndex collects the destination row numbers that may receive data and intQueIndex
            ' is its length; i counts the rows actually filled and becomes the return value.
            Dim intRow As Integer
            Dim queIndex() As Integer = Nothing
            Dim intQueIndex As Integer = 0
            Dim i As Integer = 0
            Dim scrItem As ObjectV5211.Device.UserAuth.CUserInfo

            With destList
                ' Only rows from intStartIndex onward are inspected, so earlier rows are never
                ' overwritten by this call.
                For intRow = intStartIndex To .Count - 1
                    Select Case .Item(intRow).EditFlag
                        ' Each listed case value reduces to Registered, because X Or X equals X,
                        ' so a row is queued only when its flag is exactly Registered.
                        Case ObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered Or _
                            ObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered, _
                            ObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered Or ObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
                            ' The array grows by one slot per match and Preserve keeps the earlier
                            ' indices; it stays Nothing when no row matches, which is why
                            ' intQueIndex is checked before it is used.
                            ReDim Preserve queIndex(intQueIndex)
                            queIndex(intQueIndex) = intRow
                            intQueIndex += 1
                    End Select
                Next

                ' Example: with five destination rows, a start of 2, and rows 2 and 4 Registered,
                ' queIndex is {2, 4}. The first two source items flagged Registered or Deleted are
                ' written into rows 2 and 4, and 2 is returned, or 1 if the source holds only one
                ' such item.
                If intQueIndex > 0 Then
                    For Each scrItem In sourceList
                        Select Case scrItem.EditFlag
                            ' Source items with any other flag are skipped and use up no
                            ' destination row; the listed values name Registered twice plus
                            ' Deleted.
                            Case ObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                ObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                ObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' Stops once every queued row has been filled, so any further
                                ' qualifying source items are ignored.
                                If i >= intQueIndex Then Exit For
                                ' Because the target is not Nothing, ConvertItem fills the
                                ' existing V40 object in place; the returned reference is that
                                ' same object, so it is not needed here.
                                CUser.ConvertItem(scrItem, .Item(queIndex(i)), oAppOption)
                                i += 1
                        End Select
                    Next
                End If
            End With
            ' The count equals the smaller of the number of queued rows and the number of
            ' qualifying source items.
            Return i
        End Function

        ''' <summary>
        ''' Converts one user. When dest is given, its fields are overwritten in place; otherwise a
        ''' new V40 object is built. A Nothing source returns Nothing without touching dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As ObjectV5211.Device.UserAuth.CUserInfo, _
                                ByVal dest As ObjectV40.Device.UserAuth.CUserInfo, _
                                ByVal oAppOption As InterfaceDefine.AppOption.CAppOption) As ObjectV40.Device.UserAuth.CUserInfo
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New ObjectV40.Device.UserAuth.CUserInfo

            Dim i As Integer
            Dim intIndex1 As Integer

            Dim referLicenceGroup As ObjectV40.Device.UserAuth.Parameter.CUserReferLicenceGroup


            With dest                                                                                         'CUserInfo
                ' Nothing is passed as the target, so AuthUserSetting is always replaced by a new
                ' object instead of being merged into the one dest already held. The licence steps
                ' further down act on this new object.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If source.UserAuthData IsNot Nothing Then
                    With .UserAuthData
                        'DeviceAuthMethodが空の場合AuthDataは存在しない
                        Select Case source.UserAuthData.DeviceAuthMethod
                            ' Card data is copied only for CardAuth with a Felica, Mifare or Hid
                            ' card type. Any other method or card type, including an empty method,
                            ' leaves dest's UserAuthData as it was.
                            Case "CardAuth"
                                Select Case source.UserAuthData.CardType
                                    Case "Felica", "Mifare", "Hid"
                                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                        .AuthNo = source.UserAuthData.AuthNo
                                        .AuthDataSize = source.UserAuthData.AuthDataSize
                                        .AuthData = source.UserAuthData.AuthData
                                        .CardType = source.UserAuthData.CardType
                                End Select

                        End Select
                    End With
                End If

                ' The counter block and the licence setup after it run only when the source
                ' carries counters. Otherwise dest keeps its existing AuthCounter, and the new
                ' AuthUserSetting gets neither SetDefault nor group entries.
                If source.AuthCounter IsNot Nothing Then
                    ' A new CAuthCounter replaces any existing one, so counters from an earlier
                    ' conversion into the same dest do not survive.
                    .AuthCounter = New ObjectV40.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter                                                                             'CAuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType


                        'カウント取得失敗の場合0
                        '合計カウンタのコピー
                        intIndex1 = 0
                        ' Each of the five lists is rebuilt from scratch and filled in source
                        ' order; an empty source list yields an empty destination list.
                        .TotalCounterList = New ObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex1 = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(intIndex1), Nothing))
                        Next


                        '	//コピーカウンタのコピー
                        .CopyCounterList = New ObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex1 = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(intIndex1), Nothing))
                        Next

                        '	//印刷カウンタのコピー
                        .PrintCounterList = New ObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex1 = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(intIndex1), Nothing))
                        Next


                        '	//スキャン FAXカウンタのコピー
                        .ScanFaxCounterList = New ObjectV40.Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex1 = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(intIndex1), Nothing))
                        Next

                        '	//合計サイズのコピー
                        .TotalSizeCounterList = New ObjectV40.Device.UserAuth.Parameter.CSizeCounterCollection
                        ' Size counters go through ConvertSizeCounter, which carries SizeCode
                        ' where the type counters carry CounterType.
                        For intIndex1 = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(intIndex1), Nothing))
                        Next
                    End With

                    'プリントフレームの構成が変わった結果、
                    'ユーザーのライセンスフレームのread-writeを行い既存ユーザーに対応する
                    With .AuthUserSetting.ReferLicence.ReferLevelSetting      'CUserReferLevelSetting
                        ' SetDefault resets the level settings of the AuthUserSetting produced
                        ' above, so no level values from the source reach the V40 object here.
                        .SetDefault()
                    End With

                    '	// グループライセンスを登録する
                    With .AuthUserSetting.ReferLicence.ReferGroupSetting      'CUserReferGroupSetting
                        ' Appends twenty group entries whose ReferGroupNo values are the strings
                        ' "1" to "20" to whatever ReferGroupList the new setting object holds.
                        For i = 1 To 20                                                                                      'MAXLICENCEGROUPNO
                            referLicenceGroup = New ObjectV40.Device.UserAuth.Parameter.CUserReferLicenceGroup
                            referLicenceGroup.ReferGroupNo = CStr(i)
                            .ReferGroupList.Add(referLicenceGroup)
                        Next
                    End With
                End If
            End With
            ' The edit flag is mapped between the two enum types by CCommon.GetEditFlag rather
            ' than cast. It is set even when the source has no counters, as is
            ' IsExecuteCounterClear.
            dest.EditFlag = UnityToUnity.v5211toV40.Common.CCommon.GetEditFlag(source.EditFlag)
            dest.IsExecuteCounterClear = source.IsExecuteCounterClear
            Return dest
        End Function

        ''' <summary>
        ''' Copies the user's identity and limit settings. When dest is Nothing, a new object is
        ''' created and, because dest is ByRef, it is also stored back in the caller's variable.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As ObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting, _
                                             ByRef dest As ObjectV40.Device.UserAuth.Parameter.CAuthUserSetting, _
                                             ByVal oAppOption As InterfaceDefine.AppOption.CAppOption) As ObjectV40.Device.UserAuth.Parameter.CAuthUserSetting
            If dest Is Nothing Then dest = New ObjectV40.Device.UserAuth.Parameter.CAuthUserSetting             'CAuthUserSetting
            With dest                                                              'CAuthUserSetting
                ' These identity fields, including the password and the OverWritePassword flag,
                ' are copied unchanged.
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

                With .ColorSend                                           'CUserColorSend
                    ' This copied value does not last: IsSend is forced to True near the end of
                    ' this function.
                    .IsSend = source.ColorSend.IsSend
                End With
                '-- 機能制限に関する設定項目 ----------------------------------
                With .FunctionLimit                                       'CFunctionLimit
                    ' IsEnablePrint, IsEnableScan, IsEnableCopy and IsEnableFaxSend copied here
                    ' are replaced below from the string settings. Only IsEnablePrintSend and
                    ' IsEnableScanToUsb keep the values copied here.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                End With


                    ' Each string setting maps to a V40 boolean. "All" gives True, "BlackOnly"
                    ' gives the value of BulkFunctionConvertBluckOnlyIsTrue, and anything else,
                    ' including an empty string, gives False. Example: EnableCopy2 = "BlackOnly"
                    ' with the option False makes IsEnableCopy False, even when the source's
                    ' IsEnableCopy was True.
                    With source.FunctionLimit
                        If .EnablePrint2 = "BlackOnly" Then
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                                dest.FunctionLimit.IsEnablePrint = True
                            Else
                                dest.FunctionLimit.IsEnablePrint = False
                            End If
                        ElseIf .EnablePrint2 = "All" Then
                            dest.FunctionLimit.IsEnablePrint = True
                        Else
                            dest.FunctionLimit.IsEnablePrint = False
                        End If
                        If .EnableCopy2 = "BlackOnly" Then
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                                dest.FunctionLimit.IsEnableCopy = True
                            Else
                                dest.FunctionLimit.IsEnableCopy = False
                            End If
                        ElseIf .EnableCopy2 = "All" Then
                            dest.FunctionLimit.IsEnableCopy = True
                        Else
                            dest.FunctionLimit.IsEnableCopy = False
                        End If
                        If .EnableScan2 = "BlackOnly" Then
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                                dest.FunctionLimit.IsEnableScan = True
                            Else
                                dest.FunctionLimit.IsEnableScan = False
                            End If
                        ElseIf .EnableScan2 = "All" Then
                            dest.FunctionLimit.IsEnableScan = True
                        Else
                            dest.FunctionLimit.IsEnableScan = False
                        End If
                        If .EnableFaxSend2 = "BlackOnly" Then
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue = True Then
                                dest.FunctionLimit.IsEnableFaxSend = True
                            Else
                                dest.FunctionLimit.IsEnableFaxSend = False
                            End If
                        ElseIf .EnableFaxSend2 = "All" Then
                            dest.FunctionLimit.IsEnableFaxSend = True
                        Else
                            dest.FunctionLimit.IsEnableFaxSend = False
                        End If
                    End With

                ' Colour send, colour print and black-and-white print are set to True for every
                ' user, whatever the source held.
                dest.ColorSend.IsSend = True
                dest.ColorPrint.IsPrint = True
                dest.BwPrint.IsPrint = True

            End With
            Return dest
        End Function


        Public Shared Function ConvertTypeCounter(ByVal source As ObjectV5211.Device.UserAuth.Parameter.CTypeCounter, _
                                     ByRef dest As ObjectV40.Device.UserAuth.Parameter.CTypeCounter) As ObjectV40.Device.UserAuth.Parameter.CTypeCounter
            ' A counter created here is also written back through the ByRef parameter. The callers
            ' in this class pass Nothing and use the return value.
            If dest Is Nothing Then dest = New ObjectV40.Device.UserAuth.Parameter.CTypeCounter             'CTypeCounter
            With dest                                                              'CTypeCounter
                ' Only CounterType and Count carry over to the V40 counter.
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest

        End Function

        Public Shared Function ConvertSizeCounter(ByVal source As ObjectV5211.Device.UserAuth.Parameter.CSizeCounter, _
                                    ByRef dest As ObjectV40.Device.UserAuth.Parameter.CSizeCounter) As ObjectV40.Device.UserAuth.Parameter.CSizeCounter
            ' Follows the same create-if-Nothing pattern; a size counter carries only SizeCode and
            ' Count.
            If dest Is Nothing Then dest = New ObjectV40.Device.UserAuth.Parameter.CSizeCounter             'CSizeCounter
            With dest                                                              'CSizeCounter
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class
End Namespace
