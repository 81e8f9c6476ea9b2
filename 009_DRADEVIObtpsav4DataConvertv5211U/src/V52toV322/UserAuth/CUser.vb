' Copies user records, each with account settings, card-login data and usage counters, from a
' source collection into a destination of the same types. It either builds a new list or
' overwrites chosen rows of an existing one. CreateCollection converts each source item through
' ConvertItem. MoveCollection finds destination rows flagged Appended or Modified from a start
' index and fills them in order with source items flagged Registered or Deleted. ConvertItem hands
' account settings to ConvertAuthUserSetting and counter entries to ConvertTypeCounter and
' ConvertSizeCounter, passing the given CAppOption down with the settings, and the class keeps no
' state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V52toV322.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V52toV322.UserAuth
    Public Class CUser

        ''' <summary>
        ''' [Overview]
        '''     コレクションの生成
        ''' </summary>
        ''' <param name="sourceList">元情報</param>
        ''' <returns>コレクション</returns>
        Public Shared Function CreateCollection(ByVal sourceList As CUserInfoCollection, _
                                                ByVal oAppOption As CAppOption) As CUserInfoCollection

            ' 戻り値の宣言 
            Dim destList As New CUserInfoCollection

            ' カウンタ 
            Dim sourceData As CUserInfo

            For Each sourceData In sourceList
                ' Each item is converted into a new CUserInfo with the same oAppOption. A Nothing
                ' source item adds a Nothing entry, and an empty source gives an empty list.
                destList.Add(CUser.ConvertItem(sourceData, Nothing, oAppOption))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' [Overview]
        ''' 　コレクションの転送を行う
        ''' </summary>
        ''' <param name="sourceList">変換元のコレクション</param>
        ''' <param name="destList">変換後のコレクション</param>
        ''' <param name="intStartIndex">転送先の開始インデックス</param>
        ''' <returns>実際の処理数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As CUserInfoCollection, _
                                              ByRef destList As CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As CAppOption) As Integer
            Dim intRow As Integer
            ' Holds the row indexes of the writable destination slots, grown one element per slot
            ' with ReDim Preserve. It stays Nothing when no slot is found, which the intWriteCount
            ' check guards against.
            Dim intWriteArray() As Integer = Nothing
            Dim intWriteCount As Integer = 0
            Dim intWriteIndex As Integer = 0
            Dim sourceData As CUserInfo
            With destList
                ' Writing happens only when intStartIndex is at or below the last row. Otherwise, or for
                ' an empty list, 0 is returned and nothing changes.
                If intStartIndex <= .Count - 1 Then
                    ' 書き込み位置を格納配列に格納
                    For intRow = intStartIndex To .Count - 1
                        ' Rows before intStartIndex are never examined. From there on, each row
                        ' flagged Appended or Modified is recorded as a slot in ascending order,
                        ' and rows with other flags are never touched.
                        Select Case .Item(intRow).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' 追加・更新の場合、書込み用配列に行インデックスを格納する
                                ReDim Preserve intWriteArray(intWriteCount)
                                intWriteArray(intWriteCount) = intRow
                                intWriteCount += 1
                        End Select
                    Next intRow

                    If intWriteCount > 0 Then
                        ' ソース情報を書き込み
                        For Each sourceData In sourceList
                            ' Matching is by position only, not by AuthNo: the n-th source item
                            ' flagged Registered or Deleted lands on the n-th slot. Items with
                            ' other flags do not use up a slot.
                            Select Case sourceData.EditFlag
                                ' Qualifying source items fill the Add/Modify slots in row order.
                                ' Once the slots found are used up, the remaining ones are
                                ' skipped. Example: slots at rows 2 and 5 with two NoChange source
                                ' items overwrite those rows and return 2.
                                Case DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    If intWriteIndex >= intWriteCount Then Exit For
                                    ' The existing destination row is passed as dest, so
                                    ' ConvertItem fills that object in place and the row keeps its
                                    ' position in the list.
                                    ConvertItem(sourceData, .Item(intWriteArray(intWriteIndex)), oAppOption)
                                    intWriteIndex += 1
                            End Select
                        Next sourceData
                    End If
                End If
            End With

            ' 戻り値に実際の処理数を返す
            Return intWriteIndex
        End Function

        ''' <summary>
        ''' [Overview]
        '''     CUserInfoのコピー
        ''' </summary>
        ''' <param name="source">変換元（v5.2.x)</param>
        ''' <param name="dest">変換先（v3.2.2)</param>
        ''' <returns>データクラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As CUserInfo, _
                                           ByVal dest As CUserInfo, _
                                           ByVal oAppOption As CAppOption) As CUserInfo
            ' A Nothing source returns Nothing without touching dest. Otherwise a Nothing dest
            ' gets a fresh CUserInfo, and a given dest is updated in place and returned.
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then
                dest = New CUserInfo
            End If

            Dim intInd As Integer

            With dest
                ' ユーザー情報
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                ' 認証用ユーザデータ
                If Not source.UserAuthData Is Nothing Then
                    ' Card data is written into the destination's existing UserAuthData object,
                    ' not a new one. It is written only when the method is "CardAuth" and the card
                    ' type is "Felica" or "Mifare". For any other method or type, or when the
                    ' source has no UserAuthData, the destination's auth data keeps whatever it
                    ' held.
                    With .UserAuthData
                        Select Case source.UserAuthData.DeviceAuthMethod
                            Case "CardAuth"
                                ' v5.2.1で型が追加されたので条件を追加しています
                                Select Case source.UserAuthData.CardType
                                    Case "Felica", "Mifare"
                                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                        .AuthNo = source.UserAuthData.AuthNo
                                        .AuthDataSize = source.UserAuthData.AuthDataSize
                                        .AuthData = source.UserAuthData.AuthData
                                        .CardType = source.UserAuthData.CardType
                                    ' Card types other than the two listed copy nothing, so
                                    ' DeviceAuthMethod, AuthNo, AuthDataSize, AuthData and
                                    ' CardType stay as they were on the destination.
                                    Case Else
                                End Select
                        End Select
                    End With
                End If


                ' 件数情報(削除上位のAuthCounterの場合カウンター情報はコピーしない) 
                If Not source.AuthCounter Is Nothing Then
                    ' A new CAuthCounter replaces any counter the destination had, so its lists
                    ' are rebuilt from the source rather than merged. With no source counter, the
                    ' destination's AuthCounter is left unchanged.
                    .AuthCounter = New CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        ' カウンター
                        intInd = 0
                        .TotalCounterList = New CTypeCounterCollection
                        ' Each counter list is copied entry by entry in source order through
                        ' ConvertTypeCounter with a Nothing dest, so every entry is a new object.
                        ' An empty source list yields an empty list.
                        For intInd = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intInd), Nothing))
                        Next
                        ' COPY カウンター
                        .CopyCounterList = New CTypeCounterCollection
                        For intInd = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intInd), Nothing))
                        Next
                        ' Print カウンター
                        .PrintCounterList = New CTypeCounterCollection
                        For intInd = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intInd), Nothing))
                        Next
                        ' Scan/Fax カウンター
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For intInd = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intInd), Nothing))
                        Next
                        ' データ総量カウンター
                        .TotalSizeCounterList = New CSizeCounterCollection
                        ' Size counters are copied the same way through ConvertSizeCounter,
                        ' keeping SizeCode and Count.
                        For intInd = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intInd), Nothing))
                        Next
                    End With
                End If
                ' The edit flag is mapped through CCommon.GetEditFlag rather than copied directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                ' カウンタクリア実行
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>
        ''' AuthUserSetting変換
        ''' </summary>
        ''' <param name="source">ユーザー情報</param>
        ''' <param name="dest">ユーザー情報</param>
        ''' <returns>ユーザー情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As CAuthUserSetting, _
                                                      ByRef dest As CAuthUserSetting, _
                                                      ByVal oAppOption As CAppOption) As CAuthUserSetting
            ' dest is ByRef, so a variable passed in receives the new object too. ConvertItem
            ' passes the literal Nothing and relies on the return value.
            If dest Is Nothing Then
                dest = New CAuthUserSetting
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
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With
                With .FunctionLimit
                    ' All six IsEnable flags are copied first, and four of them are then replaced
                    ' from the string settings below. Only IsEnablePrintSend and IsEnableScanToUsb
                    ' keep the copied source value.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                    With source.FunctionLimit
                        ' Each string setting turns its flag off only when it equals "Off"; any
                        ' other value turns it on. A Nothing string also turns it on, because VB's
                        ' = compares Nothing as an empty string. Example: EnablePrint2 "On" gives
                        ' True and EnableCopy2 "Off" gives False.
                        If .EnablePrint2 = "Off" Then
                            dest.FunctionLimit.IsEnablePrint = False
                        Else
                            dest.FunctionLimit.IsEnablePrint = True
                        End If
                        If .EnableCopy2 = "Off" Then
                            dest.FunctionLimit.IsEnableCopy = False
                        Else
                            dest.FunctionLimit.IsEnableCopy = True
                        End If
                        If .EnableScan2 = "Off" Then
                            dest.FunctionLimit.IsEnableScan = False
                        Else
                            dest.FunctionLimit.IsEnableScan = True
                        End If
                        If .EnableFaxSend2 = "Off" Then
                            dest.FunctionLimit.IsEnableFaxSend = False
                        Else
                            dest.FunctionLimit.IsEnableFaxSend = True
                        End If

                        ' Color send is always set on here, replacing the value copied above. In
                        ' the track conversion it depends on the FunctionLimit strings instead.
                        dest.ColorSend.IsSend = True

                    End With
                End With
            End With
            Return dest
        End Function

        '--------------------------------------------------------------------------------------------------------
        '　カウンタ
        '--------------------------------------------------------------------------------------------------------
        ''' <summary>
        ''' 用紙別カウンタ情報の生成
        ''' </summary>
        ''' <param name="source">用紙別カウンタ情報</param>
        ''' <param name="dest">用紙別カウンタ情報</param>
        ''' <returns>用紙別カウンタ情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As CTypeCounter, _
                                                  ByRef dest As CTypeCounter) As CTypeCounter
            ' A Nothing dest is replaced by a new CTypeCounter; otherwise the given object is
            ' overwritten. Only CounterType and Count are copied.
            If dest Is Nothing Then
                dest = New CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' 大きさ別カウンタ情報の生成
        ''' </summary>
        ''' <param name="source">用紙別カウンタ情報</param>
        ''' <param name="dest">用紙別カウンタ情報</param>
        ''' <returns>用紙別カウンタ情報</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As CSizeCounter, _
                                                  ByRef dest As CSizeCounter) As CSizeCounter
            ' Same pattern for size counters: a new CSizeCounter when dest is Nothing, with
            ' SizeCode and Count copied across.
            If dest Is Nothing Then
                dest = New CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function
    End Class
End Namespace
