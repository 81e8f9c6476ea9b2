' Converts user-auth user records (user settings, authentication data and usage counters) from the
' DataObjectV31 objects into the DataObjectV5211 ones. CreateCollection builds a new destination
' collection entry by entry. MoveCollection overwrites existing destination entries flagged
' Appended or Modified from a given index on, pairing them in order with source entries flagged
' Registered, Appended or Modified. ConvertItem fills one user, delegating its settings to
' ConvertAuthUserSetting and its counters to ConvertTypeCounter and ConvertSizeCounter. The
' CAppOption passed down each call path is read only in ConvertAuthUserSetting, where
' BulkFunctionConvertTrueIsColor decides whether an enabled function becomes "All" or "BlackOnly".
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4


Namespace V31tov5211.UserAuth

    Public Class CUser

#Region "データコンバート処理(UserInfo 1:1 UserInfo)"
        ''' <summary>コレクションの作成</summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <returns>変換先コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection
            ' Same length and order as sourceList; oAppOption is passed unchanged to each
            ' ConvertItem call, and a Nothing source element adds a Nothing element.
            Dim oDestInstance As New bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection

            For Each oSourceInstance As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfo In sourceList
                oDestInstance.Add(ConvertItem(oSourceInstance, Nothing, oAppOption))
            Next

            Return oDestInstance
        End Function

        ''' <summary>コレクションの変換処理</summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="destList">変換先コレクション</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>変換した設定数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfoCollection, _
                                                ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection, _
                                                ByVal intStartIndex As Integer, _
                                                ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            Dim i As Integer

            '編集対象
            Dim iIndex() As Integer = Nothing
            ' Both the number of collected target positions and the length of iIndex, which ReDim
            ' Preserve grows by one per match.
            Dim shEditFlagCount As Integer = 0

            ' Number of destination entries overwritten and the value returned; it also selects
            ' the next target in iIndex.
            Dim shCount As Integer = 0
            With destList
                ' Needs at least one entry from intStartIndex to the end; otherwise nothing is
                ' changed and 0 is returned.
                If intStartIndex < .Count Then
                    ' Example: with destination flags Modified, some other flag, Appended at
                    ' positions 0 to 2 and intStartIndex 0, iIndex becomes {0, 2}, so the first
                    ' two matching source entries go to positions 0 and 2.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended
                                ReDim Preserve iIndex(shEditFlagCount)
                                iIndex(shEditFlagCount) = i
                                shEditFlagCount += 1
                            Case v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve iIndex(shEditFlagCount)
                                iIndex(shEditFlagCount) = i
                                shEditFlagCount += 1
                            Case Else
                                ' Entries with any other edit flag are neither targeted nor
                                ' changed.
                                Continue For
                        End Select
                    Next

                    ' Without any target, sourceList is never enumerated and 0 is returned.
                    If shEditFlagCount > 0 Then
                        ' Source entries with other flags are skipped and take no target slot, so
                        ' pairing is by rank among matching entries, not by position.
                        For Each oSourceInstance As DRADEVIO.bt.psa.v3.DataObjectV31.Device.UserAuth.CUserInfo In sourceList
                            Select Case oSourceInstance.EditFlag
                                Case v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Once the recorded destination positions are used up, the
                                    ' remaining matching source entries are skipped.
                                    If shCount >= shEditFlagCount Then Exit For
                                    ' The destination entry is edited in place through the
                                    ' collection's reference, so the returned object is not
                                    ' needed.
                                    ConvertItem(oSourceInstance, .Item(iIndex(shCount)), oAppOption)
                                    shCount += 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' At most shEditFlagCount, and fewer when sourceList has fewer matching entries than
            ' there are targets.
            Return shCount
        End Function

        ''' <summary>インスタンスの変換処理</summary>
        ''' <param name="source">変換元インスタンス</param>
        ''' <param name="dest">変換先インスタンス</param>
        ''' <returns>変換先インスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV31.Device.UserAuth.CUserInfo, _
                                            ByVal dest As v4.DataObjectV5211.Device.UserAuth.CUserInfo, _
                                                ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV5211.Device.UserAuth.CUserInfo

            ' A Nothing source returns Nothing and leaves any supplied dest untouched.
            If source Is Nothing Then
                Return Nothing
            End If

            ' dest is ByVal, so a newly created entry reaches the caller only through the return
            ' value.
            If dest Is Nothing Then
                dest = New v4.DataObjectV5211.Device.UserAuth.CUserInfo()
            End If
            With dest
                Dim i As Integer

                '変換レコードがある場合
                If Not source.AuthUserSetting Is Nothing Then
                    ' Replaced by a new object only when the source has settings; otherwise the
                    ' destination's existing AuthUserSetting is kept.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                End If

                ' Ver.4.0.8 b_S3_2325 code merge
                If Not source.UserAuthData Is Nothing Then
                    ' The destination's existing UserAuthData object is edited in place rather
                    ' than replaced, so it must already exist on dest.
                    With .UserAuthData
                        ' Source data whose DeviceAuthMethod is "BiometricAuth" is not copied at
                        ' all, and the destination keeps whatever authentication data it already
                        ' held.
                        If Not (source.UserAuthData.DeviceAuthMethod = "BiometricAuth") Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                        End If
                    End With
                End If
                ' Ver.4.0.8 end

                If Not source.AuthCounter Is Nothing Then
                    ' A new counter object is created each time, so counters on a reused
                    ' destination entry are discarded; when source.AuthCounter is Nothing the old
                    ' destination counter is kept instead.
                    .AuthCounter = New v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthCounter()
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        i = 0
                        ' Each counter list is rebuilt from empty with one converted element per
                        ' source element, keeping the source order.
                        .TotalCounterList = New v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next


                    End With
                End If
                ' The v3 edit flag is mapped through CCommon.GetEditFlag because the two versions
                ' use different enum types.
                .EditFlag = v4.DataConvertv5211.UnityToUnity.V31tov5211.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            Return dest
        End Function

        ''' <summary>制限の変換処理</summary>
        ''' <param name="source">変換元インスタンス</param>
        ''' <param name="dest">変換先インスタンス</param>
        ''' <returns>変換先制限</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                      ByRef dest As v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption) As v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting

            ' dest is ByRef, so a newly created object is written back to the caller's variable as
            ' well as returned.
            If dest Is Nothing Then
                dest = New v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting()
            End If

            With dest
                .AuthNo = source.AuthNo
                .UserType = source.UserType     'ユーザー種別
                .Address = source.Address
                .UserName = source.UserName
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName
                ' Tests the TrackName just copied: for example "T1" sets SynchronizedTrack to
                ' "On", while Nothing or "" sets "Off".
                If Not String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If
                With .FunctionLimit
                    ' The old boolean flags are copied as they are, and the string fields below
                    ' are derived from them; IsEnablePrintSend gets no string counterpart.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    ' Mapping for each of print, scan, copy and fax send: disabled gives "Off",
                    ' and enabled gives "All" when BulkFunctionConvertTrueIsColor is True and
                    ' "BlackOnly" otherwise. For example IsEnableCopy True with the option False
                    ' yields EnableCopy2 "BlackOnly".
                    If source.FunctionLimit.IsEnablePrint = True Then
                        ' oAppOption is read only inside these enabled branches, so it may be
                        ' Nothing only when all four functions are disabled.
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnableScan = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnableCopy = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If
                    If source.FunctionLimit.IsEnableFaxSend = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableFaxSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                        End If
                    Else
                        .EnableFaxSend2 = "Off"
                    End If
                End With
                ' Only IsSend is copied, onto the ColorSend object the destination already holds.
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With
            End With

            Return dest
        End Function

        ''' <summary>データの変換処理</summary>
        ''' <param name="source">変換元インスタンス</param>
        ''' <param name="dest">変換先インスタンス</param>
        ''' <returns>変換先インスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CTypeCounter, _
                                                    ByRef dest As v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter) As v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter

            ' Copies the counter type and count unchanged into dest, creating it when Nothing;
            ' dest is ByRef, so the caller's variable receives the new object.
            If dest Is Nothing Then
                dest = New v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>サイズ別カウンター情報の変換処理</summary>
        ''' <param name="source">変換元インスタンス</param>
        ''' <param name="dest">変換先インスタンス</param>
        ''' <returns>変換先インスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As v3.DataObjectV31.Device.UserAuth.Parameter.CSizeCounter, _
                                                    ByRef dest As v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter) As v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter

            ' Copies SizeCode and Count unchanged; a Nothing dest is replaced by a new object that
            ' is both written back to the caller and returned.
            If dest Is Nothing Then
                dest = New v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter()
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

#End Region


    End Class
End Namespace
