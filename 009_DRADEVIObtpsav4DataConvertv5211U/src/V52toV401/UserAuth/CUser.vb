' Copies user-auth user records (CUserInfo) between v5211 collections, as fresh objects or by
' overwriting existing destination items, and turns string function-limit settings into booleans.
' CreateCollection and MoveCollection pass each item to ConvertItem. ConvertItem rebuilds the auth
' setting through ConvertAuthUserSetting, copies card auth data, and rebuilds the counter lists
' with ConvertTypeCounter and ConvertSizeCounter. The CAppOption given at the top is passed down
' unchanged and is read only to decide how "BlackOnly" function settings convert.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.V52toV401.Common
Imports v5211Device = DRADEVIO.bt.psa.v4.DataObjectV5211.Device
Imports v401Device = DRADEVIO.bt.psa.v4.DataObjectV401.Device

Namespace V52toV401.UserAuth

    Public Class CUser

        ''' <summary>
        ''' Returns a new collection holding one freshly allocated converted entry per source item,
        ''' in source order. oAppOption is forwarded to every ConvertItem call, and a Nothing source
        ''' entry adds Nothing.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As v5211Device.UserAuth.CUserInfoCollection _
                                                , ByVal oAppOption As CAppOption) As v5211Device.UserAuth.CUserInfoCollection

            Dim destList As New v5211Device.UserAuth.CUserInfoCollection()
            For Each source As v5211Device.UserAuth.CUserInfo In sourceList
                destList.Add(ConvertItem(source, Nothing, oAppOption))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Works like the track version: Appended or Modified destination items from intStartIndex
        ''' on are overwritten, in order, by Registered or Deleted source items. Example:
        ''' destination flags Modified and Appended at indices 0 and 1, a start of 0, and three
        ''' Deleted source items write sources 0 and 1 and return 2. The third source item is
        ''' skipped.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As v5211Device.UserAuth.CUserInfoCollection, _
                                              ByRef destList As v5211Device.UserAuth.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As CAppOption) As Integer

            Dim i As Integer
            Dim arrEditList()   As Integer = Nothing
            Dim intEditCount    As Integer = 0
            Dim intCount        As Integer = 0
            With destList
                ' Work is done only when intStartIndex is at or before the last index. With Count 5,
                ' a start of 4 scans index 4, but a start of 5 returns 0.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        ' The empty cases fall through to the recording step; any other flag skips
                        ' this index.
                        Select Case .Item(i).EditFlag
                            Case v5211Device.Common.CEnumDefine.EEditFlag.Appended
                            Case v5211Device.Common.CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select
                        ' Keeps the earlier indices while adding one slot per match.
                        ReDim Preserve arrEditList(intEditCount)
                        arrEditList(intEditCount) = i
                        intEditCount += 1
                    Next
                    If intEditCount > 0 Then
                        ' Each matching source item takes the next recorded slot. Once the
                        ' intEditCount slots are used up, the remaining such items are skipped.
                        For Each source As v5211Device.UserAuth.CUserInfo In sourceList
                            Select Case source.EditFlag
                                Case v5211Device.Common.CEnumDefine.EEditFlag.Registered _
                                     , v5211Device.Common.CEnumDefine.EEditFlag.Registered _
                                     , v5211Device.Common.CEnumDefine.EEditFlag.Deleted

                                    If intCount >= intEditCount Then Exit For
                                    ' Updates the existing destination item in place, including
                                    ' its EditFlag and its auth setting.
                                    ConvertItem(source, .Item(arrEditList(intCount)), oAppOption)
                                    intCount += 1
                            End Select
                        Next
                    End If
                End If
            End With

            Return intCount
        End Function

        ''' <summary>
        ''' Fills dest from source, creating dest when it is Nothing, and returns it; a Nothing
        ''' source returns Nothing. AuthUserSetting is always replaced with a new object, and
        ''' AuthCounter is replaced only when the source has one. UserAuthData is written field by
        ''' field into dest's existing object rather than replaced.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v5211Device.UserAuth.CUserInfo _
                                          , ByVal dest As v5211Device.UserAuth.CUserInfo _
                                          , ByVal oAppOption As CAppOption) As v5211Device.UserAuth.CUserInfo
            ' 引数チェック
            If source Is Nothing Then
                Return Nothing
            End If

            ' destがNothingだったら生成する
            If dest Is Nothing Then
                dest = New v5211Device.UserAuth.CUserInfo()
            End If

            With dest

                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                ' Card data is copied only when the source method is "CardAuth". For any other
                ' method, or when there is no source data, dest's UserAuthData keeps its earlier
                ' values. When data is copied, dest.UserAuthData must already exist, since no new
                ' object is created here.
                If Not source.UserAuthData Is Nothing Then
                    With .UserAuthData
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                        End If
                    End With
                End If

                If Not source.AuthCounter Is Nothing Then
                    ' A new counter replaces any previous one, and its five lists are rebuilt
                    ' below as new collections of new entries in source order; an empty source
                    ' list gives an empty list. Without a source counter, dest keeps its old one.
                    .AuthCounter = New v5211Device.UserAuth.Parameter.CAuthCounter()
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        Dim i As Integer = 0
                        ' TotalCounterList
                        .TotalCounterList = New v5211Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        ' CopyCounterList
                        .CopyCounterList = New v5211Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        ' PrintCounterList
                        .PrintCounterList = New v5211Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        ' ScanFaxCounterList
                        .ScanFaxCounterList = New v5211Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        ' TotalSizeCounterList
                        .TotalSizeCounterList = New v5211Device.UserAuth.Parameter.CSizeCounterCollection()
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With

                End If

                ' The flag is mapped through CCommon.GetEditFlag rather than copied directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies a user's auth setting into dest, allocating it when it is Nothing, and returns
        ''' it. The plain fields and six FunctionLimit flags are copied first. The block below then
        ''' replaces four of those flags and ColorSend.IsSend, so only IsEnablePrintSend and
        ''' IsEnableScanToUsb keep their copied values. source, dest.ColorSend and
        ''' dest.FunctionLimit must be non-Nothing.
        ''' </summary>
        Public Shared Function ConvertAuthUserSetting(ByVal source As v5211Device.UserAuth.Parameter.CAuthUserSetting _
                                                      , ByRef dest As v5211Device.UserAuth.Parameter.CAuthUserSetting _
                                                      , ByVal oAppOption As CAppOption) As v5211Device.UserAuth.Parameter.CAuthUserSetting

            ' destがNothingだったら生成する
            If dest Is Nothing Then
                dest = New v5211Device.UserAuth.Parameter.CAuthUserSetting()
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
                .IconID = source.IconID

                ' ColorSend
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                ' FunctionLimit
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                End With

                ' FunctionLimit
                With source.FunctionLimit
                    ' EnablePrint2
                    Select Case .EnablePrint2
                        ' Each of the four string settings maps the same way: "All" gives True,
                        ' "BlackOnly" gives oAppOption.BulkFunctionConvertBluckOnlyIsTrue, and
                        ' anything else, including Nothing, gives False. Example: "BlackOnly" with
                        ' the option False disables printing, and with the option True enables it.
                        ' oAppOption is read only in this branch, so it needs to be non-Nothing
                        ' only when some setting is "BlackOnly".
                        Case "BlackOnly"
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnablePrint = True
                            Else
                                dest.FunctionLimit.IsEnablePrint = False
                            End If
                        Case "All"
                            dest.FunctionLimit.IsEnablePrint = True
                        Case Else
                            dest.FunctionLimit.IsEnablePrint = False
                    End Select

                    ' EnableCopy2
                    Select Case .EnableCopy2
                        ' Copy uses the same mapping, decided only by EnableCopy2.
                        Case "BlackOnly"
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnableCopy = True
                            Else
                                dest.FunctionLimit.IsEnableCopy = False
                            End If
                        Case "All"
                            dest.FunctionLimit.IsEnableCopy = True
                        Case Else
                            dest.FunctionLimit.IsEnableCopy = False
                    End Select

                    ' EnableScan2
                    Select Case .EnableScan2
                        ' Scan uses the same mapping, decided only by EnableScan2.
                        Case "BlackOnly"
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnableScan = True
                            Else
                                dest.FunctionLimit.IsEnableScan = False
                            End If
                        Case "All"
                            dest.FunctionLimit.IsEnableScan = True
                        Case Else
                            dest.FunctionLimit.IsEnableScan = False
                    End Select

                    ' EnableFaxSend2
                    Select Case .EnableFaxSend2
                        ' Fax send uses the same mapping, decided only by EnableFaxSend2.
                        Case "BlackOnly"
                            If oAppOption.BulkFunctionConvertBluckOnlyIsTrue Then
                                dest.FunctionLimit.IsEnableFaxSend = True
                            Else
                                dest.FunctionLimit.IsEnableFaxSend = False
                            End If
                        Case "All"
                            dest.FunctionLimit.IsEnableFaxSend = True
                        Case Else
                            dest.FunctionLimit.IsEnableFaxSend = False
                    End Select

                    ' ColorSend
                    dest.ColorSend.IsSend = True

                End With

            End With

            ' The returned object is dest itself, so a caller that passed a non-Nothing dest also
            ' sees the changes there.
            Return dest
        End Function

        ''' <summary>
        ''' Copies CounterType and Count into dest, which is created when it is Nothing. ConvertItem
        ''' passes a literal Nothing and uses only the returned object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As v5211Device.UserAuth.Parameter.CTypeCounter _
                                                  , ByRef dest As v5211Device.UserAuth.Parameter.CTypeCounter) As v5211Device.UserAuth.Parameter.CTypeCounter

            ' destがNothingだったら生成する
            If dest Is Nothing Then
                dest = New v5211Device.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies SizeCode and Count the same way for size counters.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As v5211Device.UserAuth.Parameter.CSizeCounter _
                                                  , ByRef dest As v5211Device.UserAuth.Parameter.CSizeCounter) As v5211Device.UserAuth.Parameter.CSizeCounter

            ' destがNothingだったら生成する
            If dest Is Nothing Then
                dest = New v5211Device.UserAuth.Parameter.CSizeCounter()
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function

    End Class

End Namespace
