' Converts V40 user-authentication records into V72 ones. CreateCollection builds a new V72
' collection with one converted user per source item. MoveCollection instead overwrites existing
' destination users from a start index whose edit flag is Appended, pairing them in order with
' source users flagged Registered, Appended or Modified. ConvertItem fills one V72 user and hands
' its authentication settings to ConvertAuthUserSetting and each counter entry to
' ConvertTypeCounter or ConvertSizeCounter. The app option is passed down only to decide how
' enabled functions map to colour levels.
Imports UserAuthV40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports UserAuthV72 = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth
Imports CommonV40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports CommonV72 = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common
Imports ParameterV40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.Parameter
Imports ParameterV72 = DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V40toV72.Common
Namespace V40toV72.UserAuth

    ''' <summary>
    ''' Stateless conversion helpers; every member is Shared. Each helper creates its destination
    ''' when given Nothing, otherwise fills the given object in place and returns it.
    ''' </summary>
    Public Class CUser

#Region "Method"

        ''' <summary>ユーザー情報コレクション作成(40→72)</summary>
        ''' <param name="sourceList">半データ型コレクション</param>
        ''' <returns>全データ型コレクション</returns>
        Public Shared Function CreateCollection(ByVal sourceList As UserAuthV40.CUserInfoCollection, _
                                                ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As UserAuthV72.CUserInfoCollection

            ' The result keeps the source order and count, because one entry is added per source
            ' item.
            Dim destList As New UserAuthV72.CUserInfoCollection

            For Each item As UserAuthV40.CUserInfo In sourceList
                ' Passing Nothing as the destination makes ConvertItem create a fresh V72 user; a
                ' Nothing item in the source adds Nothing to the result.
                destList.Add(ConvertItem(item, Nothing, oAppOption))
            Next

            Return destList
        End Function

        ''' <summary> ユーザー認証情報コレクション作成(40→72) </summary>
        ''' <param name="sourceList">半データ型コレクション</param>
        ''' <param name="destList">全データ型コレクション</param>
        ''' <param name="intStartIndex">コピー開始インデックス</param>
        ''' <returns>コピー数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As UserAuthV40.CUserInfoCollection, _
                                              ByRef destList As UserAuthV72.CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

            ' m_aryIndex collects destination positions that may be overwritten, m_intIndex counts
            ' them, and intCopy counts the users actually written.
            Dim intIndex As Integer
            Dim m_aryIndex As Integer() = Nothing
            Dim m_intIndex As Integer = 0
            Dim intCopy As Integer = 0

            With destList
                'コレクションの数だけループ
                If intStartIndex < .Count Then
                    For intIndex = intStartIndex To .Count - 1
                        'フラグが【追加】or【追加・更新】のもの
                        Select Case .Item(intIndex).EditFlag
                            ' Both labels name Appended, so only destination users flagged
                            ' Appended are recorded as slots.
                            Case CommonV72.CEnumDefine.EEditFlag.Appended, CommonV72.CEnumDefine.EEditFlag.Appended
                                'フラグが該当のインデックスを格納
                                ReDim Preserve m_aryIndex(m_intIndex)
                                m_aryIndex(m_intIndex) = intIndex
                                m_intIndex += 1
                        End Select
                    Next

                    '対象データがある場合コピー実行
                    If m_intIndex > 0 Then
                        For Each source As UserAuthV40.CUserInfo In sourceList
                            ' Source users with any other flag are skipped and do not use up a
                            ' slot.
                            Select Case source.EditFlag
                                Case CommonV40.CEnumDefine.EEditFlag.Registered,
                                     CommonV40.CEnumDefine.EEditFlag.Appended,
                                     CommonV40.CEnumDefine.EEditFlag.Modified
                                    ' Copying stops once every slot is filled. Example: with slots
                                    ' {2, 4} and source flags Registered, Modified, Appended, the
                                    ' first two users fill slots 2 and 4, and the third exits the
                                    ' loop.
                                    If intCopy >= m_intIndex Then Exit For
                                    ' ConvertItem writes into the existing destination user, so
                                    ' its return value is not needed here.
                                    ConvertItem(source, .Item(m_aryIndex(intCopy)), oAppOption)
                                    intCopy += 1
                            End Select
                        Next
                    End If
                End If
            End With

            ' Number of destination users overwritten, at most the number of Appended slots.
            Return intCopy
        End Function

        ''' <summary>ユーザー情報変換(40→72)</summary>
        ''' <param name="source">宛先情報(半データ型)</param>
        ''' <param name="dest">宛先情報(全データ型)</param>
        ''' <returns>宛先情報(全データ型)</returns>
        Public Shared Function ConvertItem(ByVal source As UserAuthV40.CUserInfo, _
                                           ByVal dest As UserAuthV72.CUserInfo,
                                           ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As UserAuthV72.CUserInfo

            ' A missing source yields Nothing rather than an empty user.
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New UserAuthV72.CUserInfo()
            End If

            With dest

                ' AuthUserSetting
                If Not source.AuthUserSetting Is Nothing Then
                    ' A new setting object is always built here, so any setting already on dest is
                    ' replaced, including during MoveCollection.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                End If

                ' UserAuthData
                If Not source.UserAuthData Is Nothing Then
                    ' These values go into the UserAuthData object dest already holds; no new
                    ' object is created.
                    With .UserAuthData
                        ' Biometric records leave every UserAuthData field and the card data
                        ' unchanged.
                        If source.UserAuthData.DeviceAuthMethod <> "BiometricAuth" Then

                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType

                            ' The card data goes onto the setting that was assigned above from the
                            ' source's setting.
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If

                    End With
                End If

                '.AuthCounter
                If Not source.AuthCounter Is Nothing Then
                    ' The counter is rebuilt, so counters already on dest are discarded.
                    .AuthCounter = New ParameterV72.CAuthCounter()
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        Dim i As Integer = 0
                        ' 総印刷枚数
                        .TotalCounterList = New ParameterV72.CTypeCounterCollection
                        ' Each entry is converted into a new V72 counter in the same order; the
                        ' other four lists follow the same pattern.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(i), Nothing))
                        Next
                        ' コピー印刷枚数
                        .CopyCounterList = New ParameterV72.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(i), Nothing))
                        Next
                        ' プリント枚数
                        .PrintCounterList = New ParameterV72.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(i), Nothing))
                        Next
                        ' 送信枚数
                        .ScanFaxCounterList = New ParameterV72.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(i), Nothing))
                        Next
                        ' 総枚数
                        .TotalSizeCounterList = New ParameterV72.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(i), Nothing))
                        Next
                    End With
                End If

                '.AuthUserSetting.ReferLicence.ReferLevelSetting
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' Written onto the ReferLicence of the AuthUserSetting that dest holds at this
                    ' point.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                '.AuthUserSetting.ReferLicence.ReferGroupSetting
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim referGroupList As ParameterV72.CUserReferLicenceGroup

                    ' Adds twenty groups numbered "1" to "20" as strings, after any entries
                    ' already in the list.
                    For i As Integer = 1 To 20 Step 1
                        referGroupList = New ParameterV72.CUserReferLicenceGroup()
                        referGroupList.ReferGroupNo = i.ToString()
                        .ReferGroupList.Add(referGroupList)
                    Next
                End With

                ' The V40 edit flag is translated to its V72 value by the shared common helper.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest
        End Function

        ''' <summary>ユーザー認証設定変換(40→72)</summary>
        ''' <param name="source">宛先情報(半データ型)</param>
        ''' <param name="dest">宛先情報(全データ型)</param>
        ''' <returns>宛先情報(全データ型)</returns>
        Public Shared Function ConvertAuthUserSetting(ByVal source As ParameterV40.CAuthUserSetting, _
                                                      ByRef dest As ParameterV72.CAuthUserSetting, _
                            ByVal oAppOption As v2.Plugin.InterfaceDefine.AppOption.CAppOption) As ParameterV72.CAuthUserSetting

            ' Because dest is ByRef, a setting created here is also written back to the caller's
            ' variable.
            If dest Is Nothing Then
                dest = New ParameterV72.CAuthUserSetting()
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


                ' Derived from the already copied TrackName: a name such as "A" gives "On", while
                ' an empty or Nothing name gives "Off".
                If Not String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                '.FunctionLimit

                With .FunctionLimit
                    ' The plain booleans are copied as they are, and five of them also feed the
                    ' three-level fields below.
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb

                    ' Enabled print maps to "All" when the option treats true as colour, otherwise
                    ' to "BlackOnly". Disabled always gives "Off" whatever the option. Example:
                    ' IsEnablePrint True with the option False gives "BlackOnly".
                    If source.FunctionLimit.IsEnablePrint = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    ' Same three-way mapping for print send.
                    If source.FunctionLimit.IsEnablePrintSend = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
                    End If

                    ' Same mapping for scan; scan to USB is only copied as a boolean.
                    If source.FunctionLimit.IsEnableScan = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableScan2 = "All"
                        Else
                            .EnableScan2 = "BlackOnly"
                        End If
                    Else
                        .EnableScan2 = "Off"
                    End If

                    ' Same mapping for copy.
                    If source.FunctionLimit.IsEnableCopy = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = "BlackOnly"
                        End If
                    Else
                        .EnableCopy2 = "Off"
                    End If

                    ' Same mapping for fax send; box and manual address input have no three-level
                    ' form.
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

                '.TotalPrint
                With .TotalPrint
                    ' Limits are copied as they are, without any range checks.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                '.BwPrint
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                '.ColorPrint
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                '.ColorSend
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                '.BoxNumberLimit
                With .BoxNumberLimit
                    ' Both limit pairs of the box setting are copied, and neither pair is derived
                    ' from the other.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With

            Return dest
        End Function

        ''' <summary>タイプ枚数カウンター変換(40→72)</summary>
        ''' <param name="source">宛先情報(半データ型)</param>
        ''' <param name="dest">宛先情報(全データ型)</param>
        ''' <returns>宛先情報(全データ型)</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As ParameterV40.CTypeCounter, _
                                                  ByRef dest As ParameterV72.CTypeCounter) As ParameterV72.CTypeCounter

            ' Because dest is ByRef, a counter created here also reaches the caller's variable.
            If dest Is Nothing Then
                dest = New ParameterV72.CTypeCounter()
            End If

            With dest

                ' Counter type and count are copied as they are.
                .CounterType = source.CounterType
                .Count = source.Count

            End With

            Return dest
        End Function

        ''' <summary>サイズ枚数カウンター変換(40→72)</summary>
        ''' <param name="source">宛先情報(半データ型)</param>
        ''' <param name="dest">宛先情報(全データ型)</param>
        ''' <returns>宛先情報(全データ型)</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As ParameterV40.CSizeCounter, _
                                                  ByRef dest As ParameterV72.CSizeCounter) As ParameterV72.CSizeCounter

            ' Because dest is ByRef, a counter created here also reaches the caller's variable.
            If dest Is Nothing Then
                dest = New ParameterV72.CSizeCounter()
            End If

            With dest

                ' Size code and count are copied as they are.
                .SizeCode = source.SizeCode
                .Count = source.Count

            End With

            Return dest
        End Function


#End Region

    End Class

End Namespace
