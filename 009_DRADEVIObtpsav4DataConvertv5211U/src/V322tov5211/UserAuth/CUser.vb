' Converts user-authentication records from the DataObjectV322 model into the DataObjectV5211
' model. CreateCollection builds a new destination collection by passing each source record to
' ConvertItem with no target. MoveCollection instead reuses objects already in a destination
' collection and overwrites them in place. ConvertItem copies the top-level record and hands
' nested parts to ConvertAuthUserSetting, ConvertTypeCounter and ConvertSizeCounter, each of which
' creates its own target when given Nothing. The CAppOption argument is passed down to
' ConvertAuthUserSetting, where its BulkFunctionConvertTrueIsColor flag decides how enabled
' functions map to colour settings.
Namespace V322tov5211.UserAuth

    ''' <summary>
    ''' Holds only Shared functions and no fields, so no state is carried from one call to the next.
    ''' </summary>
    Public Class CUser


#Region " メソッド "

        ''' <summary>
        ''' LeagcyObjectからUnityObjectを作成します。
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <returns>作成されたコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection( _
          ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection, _
          ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
        ) _
        As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection

            Dim obj As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo

            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection()
            ' Every source entry leads to exactly one Add call, in source order. A Nothing entry
            ' makes ConvertItem return Nothing, so Add receives Nothing for that position.
            For Each obj In sourceList
                destList.Add( _
                    ConvertItem(obj, Nothing, oAppOption))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' LeagcyObjectの差分を現存のUnityObjectに反映します。
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="destList">変換先コレクション</param>
        ''' <param name="intStartIndex">対象開始No</param>
        ''' <returns>更新件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection( _
          ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfoCollection, _
          ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection, _
          ByVal intStartIndex As Integer, _
          ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
        ) _
        As Integer

            ' count starts at the Integer default of 0. It is both the number of collected indices
            ' and the next free slot in sourceIdxList.
            Dim idx As Integer      'ループインデックス
            Dim count As Integer    'sourceIdxList件数

            ' Stays Nothing until the first qualifying destination index is found. It is only read
            ' when count is above zero, so an empty scan never touches it.
            Dim sourceIdxList() As Integer = Nothing    'objectインデックス一覧
            Dim sourceCount As Integer = 0              'sourceIdxListインデックス

            Dim sourceObj As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo
            Dim destObj As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfo

            With destList
                ' Nothing is merged and 0 is returned unless intStartIndex is below Count.
                If (intStartIndex < .Count) Then
                    ' Example: with Count 5 and intStartIndex 2, indices 2, 3 and 4 are scanned.
                    ' If 2 is Modified, 3 is Registered and 4 is Deleted, sourceIdxList becomes
                    ' {2, 4} and count becomes 2.
                    For idx = intStartIndex To (.Count - 1)
                        ' Only destination slots flagged Modified or Deleted are collected as
                        ' merge targets. Slots with any other flag are left untouched.
                        Select Case .Item(idx).EditFlag
                            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted

                                '削除されていない項目のindexをsourceIdxListに保存する
                                ReDim Preserve sourceIdxList(count)
                                ' The ReDim Preserve just above grows the array by exactly one
                                ' element, so count is now its last valid index.
                                sourceIdxList(count) = idx
                                count = count + 1
                            Case Else
                        End Select
                    Next

                    '対象項目がある場合、比較及びマージ
                    If (count > 0) Then
                        ' The source list is walked in its own order. Records whose flag is not
                        ' one of the three listed values do not use up a destination slot.
                        For Each sourceObj In sourceList
                            Select Case sourceObj.EditFlag
                                Case DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                    DataObjectV322.Device.Common.CEnumDefine.EEditFlag.Registered

                                    ' Pairing is by position only: the n-th qualifying source
                                    ' record is written onto the n-th collected destination index.
                                    ' Once the collected indices are used up, the remaining
                                    ' Add/Update/Notification records are skipped.
                                    If sourceCount >= count Then Exit For
                                    ' ConvertItem writes into this existing object, so the
                                    ' collection entry keeps the same instance and the return
                                    ' value is not needed. destList itself is never reassigned,
                                    ' even though it is passed ByRef.
                                    destObj = .Item(sourceIdxList(sourceCount))
                                    ConvertItem(sourceObj, destObj, oAppOption)
                                    sourceCount += 1
                                Case Else
                            End Select
                        Next
                    End If
                End If
            End With

            ' The result is the number of source records merged, from 0 up to count. In the {2, 4}
            ' example, three qualifying source records still return 2.
            Return sourceCount
        End Function

        ''' <summary>
        ''' LeagcyObjectをUnityObjectに変換します。
        ''' </summary>
        ''' <param name="source">LeagcyObject</param>
        ''' <param name="dest">UnityObject</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem( _
          ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.CUserInfo, _
          ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfo, _
          ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
        ) _
        As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfo

            ' When source is Nothing, a supplied dest is returned untouched as Nothing, not
            ' modified.
            If (source Is Nothing) Then
                Return Nothing
            End If

            ' CreateCollection always arrives here with Nothing, so each of its items is a freshly
            ' constructed object.
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfo()
            End If

            Dim SubIdx As Integer

            With dest

                '認証ユーザ設定
                If Not source.AuthUserSetting Is Nothing Then
                    ' Because Nothing is passed, dest always receives a brand-new setting object
                    ' that replaces any existing one. When source has no setting, dest keeps
                    ' whatever it already held.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                End If

                '認証データ
                If Not source.UserAuthData Is Nothing Then
                    ' Writes into the UserAuthData object that dest already owns rather than
                    ' assigning a new one.
                    With .UserAuthData
                        '生体認証情報以外を設定
                        If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                        End If
                    End With
                End If

                '使用管理カウンタ
                If Not source.AuthCounter Is Nothing Then
                    ' The counter block is replaced as a whole, and every list is rebuilt from
                    ' scratch. Each destination list therefore matches its source list's length
                    ' and order, with no leftovers from a reused dest.
                    .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthCounter()
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        SubIdx = 0


                        'トータルカウンタ
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For SubIdx = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            ' Each entry becomes a new CTypeCounter, because Nothing is passed as
                            ' the target.
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(SubIdx), Nothing))
                        Next

                        'コピーカウンタ
                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For SubIdx = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(SubIdx), Nothing))
                        Next

                        'Prtカウンタ
                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For SubIdx = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(SubIdx), Nothing))
                        Next

                        'Scan/Faxカウンタ
                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For SubIdx = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(SubIdx), Nothing))
                        Next

                        'トータルサイズカウンタ
                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For SubIdx = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            ' Size counters go through ConvertSizeCounter in the same way, one new
                            ' object per source entry.
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(SubIdx), Nothing))
                        Next
                    End With

                End If

                ' Assigned on every call, so objects updated by MoveCollection take the flag
                ' mapped from the source record. This replaces the Modified or Deleted flag that
                ' selected them.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                ' Copied unconditionally, whether or not source has an AuthCounter.
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function

        ''' <summary>
        ''' LeagcyObjectをUnityObjectに変換します。(AuthUserSetting)
        ''' </summary>
        ''' <param name="source">LeagcyObject</param>
        ''' <param name="dest">UnityObject</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting( _
          ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CAuthUserSetting, _
          ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting, _
          ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption _
        ) _
        As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting

            ' dest is ByRef, so a newly created object is also written back to the caller's
            ' variable. ConvertItem passes the literal Nothing, so it relies only on the return
            ' value.
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting()
            End If

            With dest
                ' These scalar values, including Password and OverWritePassword, are copied
                ' without conversion.
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName

                'Culcurate Synchronized tracks
                If Not String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                '機能制限
                With .FunctionLimit
                    'IsEnable系の取り扱いの変更
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    ' The Boolean flags are copied as they are. The string fields set below are
                    ' derived from some of them.
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    ' PrintSend and ScanToUsb have no derived string counterpart and are only
                    ' copied as Booleans.
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                    '  PrInColor: true => All / BlackOnly, false => Off
                    If source.FunctionLimit.IsEnablePrint Then

                        ' oAppOption is only dereferenced inside these True branches. Example:
                        ' IsEnablePrint True with BulkFunctionConvertTrueIsColor False gives
                        ' "BlackOnly", and IsEnablePrint False gives "Off" without reading the
                        ' option.
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    '  ScanInColor: true => All / BlackOnly, false => Off
                    If source.FunctionLimit.IsEnableScan Then

                        ' Same mapping as EnablePrint2, driven by IsEnableScan.
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    '  CopyInColor: true => All / BlackOnly, false => Off
                    If source.FunctionLimit.IsEnableCopy Then

                        ' Same mapping, driven by IsEnableCopy.
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    '  FaxSndInColor: true => All / BlackOnly, false => Off
                    If source.FunctionLimit.IsEnableFaxSend Then

                        ' Same mapping, driven by IsEnableFaxSend.
                        If oAppOption.BulkFunctionConvertTrueIsColor Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If

                End With

                'カラー送信制限
                With .ColorSend
                    ' Writes into the ColorSend object that dest already owns. IsSend is the only
                    ' member copied here.
                    .IsSend = source.ColorSend.IsSend
                End With
            End With

            Return dest
        End Function
        ''' <summary>
        ''' LeagcyObjectをUnityObjectに変換します。(TypeCounter)
        ''' </summary>
        ''' <param name="source">LeagcyObject</param>
        ''' <param name="dest">UnityObject</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter( _
          ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CTypeCounter, _
          ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter _
        ) _
        As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter

            ' Callers in this class always pass Nothing, so a new counter is created on each call
            ' and is also written back through the ByRef parameter.
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
                .CounterType = source.CounterType
                ' CounterType and Count are copied directly, with no mapping between the two
                ' models.
                .Count = source.Count
            End With

            Return dest
        End Function


        ''' <summary>
        ''' LeagcyObjectをUnityObjectに変換します。(SizeCounter)
        ''' </summary>
        ''' <param name="source">LeagcyObject</param>
        ''' <param name="dest">UnityObject</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter( _
          ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CSizeCounter, _
          ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter _
        ) _
        As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter

            ' Behaves like ConvertTypeCounter, creating a new size counter when no target is
            ' given.
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter()
            End If

            With dest
                .SizeCode = source.SizeCode
                ' SizeCode and Count are copied directly, with no mapping between the two models.
                .Count = source.Count
            End With

            Return dest
        End Function

#End Region

    End Class


End Namespace
