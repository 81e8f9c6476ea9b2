' Converts user-authentication records from one data model into the matching V32 objects, either
' by building a new collection or by overwriting chosen entries of an existing one.
' CreateCollection and MoveCollection both pass each record to ConvertItem. ConvertItem builds or
' fills the target user and hands the nested authentication setting and the per-type and per-size
' counters to the smaller converters. ConvertAuthUserSetting also reads the application option
' passed down the chain, which decides how "BlackOnly" function values become booleans. Every
' member is shared and keeps no state between calls.
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV32.Common

Namespace v5211toV32.UserAuth
    ''' <summary>
    ''' Holds only shared conversion functions; the property and instance regions are empty.
    ''' </summary>
    Public Class CUser
#Region "プロパティ"

#End Region

#Region "インスタンス メソッド"

#End Region

#Region "拡張 スタティック メソッド"

        ''' <summary>
        ''' Builds a fresh target collection with one converted entry per source entry, in source
        ''' order. Because ConvertItem returns Nothing for a Nothing source, such an entry is added
        ''' as Nothing. An empty source gives an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As CUserInfoCollection, oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v3.DataObjectV32.Device.UserAuth.CUserInfoCollection
            Dim dest As New v3.DataObjectV32.Device.UserAuth.CUserInfoCollection

            For Each source As CUserInfo In sourceList
                dest.Add(ConvertItem(source, Nothing, oAppOption))
            Next

            Return dest
        End Function

        ''' <summary>
        ''' Overwrites existing target entries in place instead of appending. Target slots from
        ''' intStartIndex onward whose flag is Appended or Registered are paired, in order, with
        ''' source entries carrying those flags. For example, with target flags Registered, (other),
        ''' Appended and start 0, slots 0 and 2 are collected; the first two matching source entries
        ''' overwrite them and 2 is returned. Returns the count overwritten, which is 0 when the
        ''' start index is past the end or no slot qualifies.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As CUserInfoCollection, ByRef destList As v3.DataObjectV32.Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer
            Dim cnt As Integer = 0
            Dim existCnt As Integer = 0
            Dim existIndex() As Integer = Nothing
            Dim j As Integer

            ' Nothing is collected or written unless intStartIndex lies at or below the last index
            ' of destList.
            If intStartIndex <= destList.Count - 1 Then
                ' Records the index of each qualifying slot; entries with other flags are skipped
                ' and stay untouched.
                For cnt = intStartIndex To destList.Count - 1
                    Select Case destList(cnt).EditFlag
                        Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended, v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered
                            ' The index array grows by one element per match, so after the loop it
                            ' holds exactly existCnt indices.
                            ReDim Preserve existIndex(existCnt)
                            existIndex(existCnt) = cnt
                            existCnt += 1
                        Case Else
                            Continue For
                    End Select
                Next

                If existCnt > 0 Then
                    j = 0
                    For Each source As CUserInfo In sourceList
                        Select Case source.EditFlag
                            ' Only these source flags consume a slot. Once the existCnt collected
                            ' slots are used up, the remaining ones are skipped.
                            Case EEditFlag.Appended, EEditFlag.Registered, EEditFlag.Registered
                                ' When there are more matching source entries than collected
                                ' slots, the surplus is dropped, not appended.
                                If j >= existCnt Then Exit For
                                ' The return value is ignored because ConvertItem writes into the
                                ' passed target object itself.
                                ConvertItem(source, destList(existIndex(j)), oAppOption)
                                j += 1
                        End Select
                    Next
                End If
            End If

            ' j is still zero here whenever the outer or inner condition failed, since it is
            ' assigned nowhere else.
            Return j
        End Function

        ''' <summary>
        ''' Fills dest, or a new object if dest is Nothing, from source and returns it. The
        ''' authentication setting is rebuilt as a new object on every call. Card data is copied
        ''' only for "CardAuth" with a "Felica" or "Mifare" card type. The counters and
        ''' refer-licence defaults are set only when the source has an authentication counter.
        ''' </summary>
        Public Shared Function ConvertItem(source As CUserInfo, dest As v3.DataObjectV32.Device.UserAuth.CUserInfo, oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v3.DataObjectV32.Device.UserAuth.CUserInfo
            ' A Nothing source yields Nothing and leaves any passed target unchanged.
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New v3.DataObjectV32.Device.UserAuth.CUserInfo

            With dest
                '認証ユーザー設定
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                'ユーザー認証データ
                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        ' For any other method or card type, the target's card fields keep
                        ' whatever values they already had.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            '認証方式が"CardAuth"の時のみ設定する
                            Select Case source.UserAuthData.CardType
                                Case "Felica", "Mifare"
                                    'カードタイプが"Felica"もしくは"Mifare"の時のみ設定する
                                    .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                    .AuthNo = source.UserAuthData.AuthNo
                                    .AuthDataSize = source.UserAuthData.AuthDataSize
                                    .AuthData = source.UserAuthData.AuthData
                                    .CardType = source.UserAuthData.CardType
                            End Select
                        End If
                    End With
                End If
                '認証カウンター
                If Not source.AuthCounter Is Nothing Then
                    ' The counter object and each of its lists are created anew, so counts from a
                    ' previously filled target are replaced rather than merged.
                    .AuthCounter = New v3.DataObjectV32.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        Dim i As Integer = 0
                        .TotalCounterList = New v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection
                        ' Each loop runs to Count - 1, so an empty source list runs no iterations
                        ' and leaves an empty target list.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next
                        .CopyCounterList = New v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next
                        .PrintCounterList = New v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next
                        .ScanFaxCounterList = New v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        .TotalSizeCounterList = New v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                    ' This licence reset is reached only when the source has an authentication
                    ' counter. It runs after the setting was rebuilt above, so it acts on the new
                    ' setting object.
                    .AuthUserSetting.ReferLicence.ReferLevelSetting.SetDefault()
                    Dim oReferLicenceGroup As v3.DataObjectV32.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    With .AuthUserSetting.ReferLicence.ReferGroupSetting
                        Dim i As Integer = 0
                        ' Appends twenty groups, numbered "1" through "20" as strings, to the
                        ' group list of the new setting.
                        For i = 1 To 20
                            oReferLicenceGroup = New v3.DataObjectV32.Device.UserAuth.Parameter.CUserReferLicenceGroup
                            oReferLicenceGroup.ReferGroupNo = i.ToString
                            .ReferGroupList.Add(oReferLicenceGroup)
                        Next
                    End With
                End If
                '編集状態
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                ' The edit flag is translated by CCommon rather than assigned directly, since the
                ' two models use separate enum types.
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the user's identity, password and track fields directly, then derives the four
        ''' bulk function flags from string fields. For each of print, copy, scan and fax, "All"
        ''' gives True and "BlackOnly" gives the option's BulkFunctionConvertBluckOnlyIsTrue value.
        ''' Any other value, including Nothing, gives False. For example, EnableCopy2 = "BlackOnly"
        ''' with the option False disables copy. Finally, colour send, colour print and
        ''' black-and-white print are all forced to True.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(source As CAuthUserSetting,
                                                      ByRef dest As v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting, oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting
            ' Because dest is ByRef, a caller passing a Nothing variable gets the new object back
            ' in that variable as well as in the return value.
            If dest Is Nothing Then dest = New v3.DataObjectV32.Device.UserAuth.Parameter.CAuthUserSetting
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
                'カラー利用可否
                With .ColorSend
                    ' This copied value is overwritten further down, where colour send is forced
                    ' to True.
                    .IsSend = source.ColorSend.IsSend
                End With
                '機能制限
                With .FunctionLimit
                    ' The print, scan, copy and fax values copied here are replaced by the
                    ' string-based mapping below; only print-send and scan-to-USB keep the copied
                    ' value.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    '一括機能設定で使用する
                    With source.FunctionLimit
                        '印刷
                        If .EnablePrint2 = "BlackOnly" Then
                            ' For example, "BlackOnly" with the option True enables print, and
                            ' with the option False disables it.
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
                        'コピー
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
                        'スキャン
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
                        'FAX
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
                        '暗黙のルールを適用する
                        dest.ColorSend.IsSend = True
                        '暗黙のルールを適用する
                        dest.ColorPrint.IsPrint = True
                        '暗黙のルールを適用する
                        dest.BwPrint.IsPrint = True
                    End With
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the counter type and count into dest, creating dest when it is Nothing.
        ''' ConvertItem always passes Nothing, so each of its calls yields a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(source As CTypeCounter, ByRef dest As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter) As v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
            If dest Is Nothing Then dest = New v3.DataObjectV32.Device.UserAuth.Parameter.CTypeCounter
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Follows the same pattern for size counters: the size code and count are copied into a
        ''' new or supplied target.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(source As CSizeCounter, ByRef dest As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter) As v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
            If dest Is Nothing Then dest = New v3.DataObjectV32.Device.UserAuth.Parameter.CSizeCounter
            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

#End Region
    End Class
End Namespace
