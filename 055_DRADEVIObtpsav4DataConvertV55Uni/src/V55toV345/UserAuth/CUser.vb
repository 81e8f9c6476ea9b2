' Converts user-authentication data from the V55 data objects into their V345 counterparts.
' CreateCollection builds a new destination list by passing each source user through ConvertItem.
' MoveCollection instead writes qualifying source users over existing destination entries, which
' it picks by their edit flag. ConvertItem does the main work: it rebuilds the user's setting
' through ConvertAuthUserSetting, copies card data only for certain card types, rebuilds the
' counters through ConvertTypeCounter and ConvertSizeCounter, and appends refer groups. Each
' helper creates its destination when given Nothing, so the same code serves both creating and
' overwriting.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.Parameter
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common
Imports SrcUserAuth = DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth
Imports SrcParameter = DRADEVIO.bt.psa.v4.DataObjectV55.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V55toV345.UserAuth
    ''' <summary>
    ''' CUser
    ''' </summary>
    Public Class CUser
#Region "Public Function"

        ''' <summary>
        ''' CUserInfoCollection
        ''' </summary>
        ''' <param name="sourceList">[in]List for convert source.</param>
        ''' <param name="oAppOption">[in]CAppOption.</param>
        ''' <returns>CUserInfoCollection for return.</returns>
        ''' <remarks>CUserInfoCollectionの生成</remarks>
        Public Shared Function CreateCollection(ByVal sourceList As SrcUserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As CAppOption) As CUserInfoCollection
            ' A source entry that is Nothing makes ConvertItem return Nothing, and that Nothing is
            ' added unchanged, so the result keeps the source's count and order; an empty source
            ' gives an empty collection.
            Dim retList As New CUserInfoCollection
            For Each SourceItem As SrcUserAuth.CUserInfo In sourceList
                ' Passing Nothing as dest makes ConvertItem create a new CUserInfo for every
                ' entry, so no destination object is shared between entries.
                retList.Add(CUser.ConvertItem(SourceItem, Nothing, oAppOption))
            Next
            Return retList
        End Function

        ''' <summary>
        ''' MoveCollection.
        ''' </summary>
        ''' <param name="sourceList">[in]CUserInfoCollection.</param>
        ''' <param name="destList"> [in/out]CUserInfoCollection.</param>
        ''' <param name="intStartIndex">[in]Index.</param>
        ''' <param name="oAppOption">[in]CAppOption.</param>
        ''' <returns>destList.Count.</returns>
        ''' <remarks>MoveCollectionの生成</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As SrcUserAuth.CUserInfoCollection, _
                                              ByRef destList As CUserInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal oAppOption As CAppOption) As Integer
            Dim i As Integer
            Dim matchCount As Integer
            ' matchIndex stays Nothing until the first slot qualifies, which is why the second
            ' pass only runs when matchCount is above zero.
            Dim matchIndex() As Integer = Nothing
            matchCount = 0
            Dim sourceMatchCount As Integer = 0
            ' destList is ByRef but is never reassigned here; only the items already inside it are
            ' overwritten in place.
            With destList
                ' When intStartIndex is beyond the last index, no slot is collected and 0 is
                ' returned without converting anything.
                If intStartIndex <= .Count - 1 Then
                    ' The first pass records, in ascending order, the indexes from intStartIndex
                    ' onward whose entries are marked Modified or Registered; entries with any
                    ' other flag are never overwritten. For example, with intStartIndex 1 and
                    ' flags Modified, Registered, Appended, Modified at indexes 0 to 3, matchIndex
                    ' becomes {1, 3} and matchCount 2.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case CEnumDefine.EEditFlag.Modified, CEnumDefine.EEditFlag.Registered
                                ' ReDim Preserve keeps the indexes already stored and adds room
                                ' for one more, so after k matches the array has exactly k
                                ' elements.
                                ReDim Preserve matchIndex(matchCount)
                                matchIndex(matchCount) = i
                                matchCount = matchCount + 1
                        End Select
                    Next
                    ' When no slot was collected, the source list is not read at all.
                    If matchCount > 0 Then
                        For Each sourceItem As SrcUserAuth.CUserInfo In sourceList
                            ' Source items with any other flag are skipped and do not use up a
                            ' slot.
                            Select Case sourceItem.EditFlag
                                Case SrcCommon.CEnumDefine.EEditFlag.Appended, SrcCommon.CEnumDefine.EEditFlag.Modified, SrcCommon.CEnumDefine.EEditFlag.Registered
                                    ' The n-th qualifying source item is written over the n-th
                                    ' collected slot, in list order. Qualifying items beyond the
                                    ' matchCount slots are not copied.
                                    If sourceMatchCount >= matchCount Then Exit For
                                    ' ConvertItem writes into the existing destination object, so
                                    ' the slot keeps its identity while its AuthUserSetting, and
                                    ' its AuthCounter when the source has one, are replaced with
                                    ' new objects.
                                    CUser.ConvertItem(sourceItem, .Item(matchIndex(sourceMatchCount)), oAppOption)
                                    sourceMatchCount = sourceMatchCount + 1
                            End Select
                        Next
                    End If
                End If
            End With
            ' The returned value is the number of slots overwritten, which is at most matchCount
            ' and is 0 when nothing was collected. Continuing the example above, three qualifying
            ' source items fill indexes 1 and 3, the third is dropped, and 2 is returned.
            Return sourceMatchCount
        End Function

        ''' <summary>
        ''' CUserInfo.
        ''' </summary>
        ''' <param name="source">[in]CUserInfo for convert source.</param>
        ''' <param name="dest">[in/out]CUserInfo for convert dest.</param>
        ''' <param name="oAppOption">[in]CAppOption.</param>
        ''' <returns>dest.</returns>
        ''' <remarks>CUserInfoの生成</remarks>
        Public Shared Function ConvertItem(ByVal source As SrcUserAuth.CUserInfo, _
                                           ByVal dest As CUserInfo, _
                                           ByVal oAppOption As CAppOption) As CUserInfo
            ' A missing source produces Nothing rather than an empty user, and CreateCollection
            ' adds that result as it is.
            If source Is Nothing Then
                Return Nothing
            End If
            ' With no destination a new CUserInfo is built; otherwise the caller's object is
            ' changed in place and also returned.
            If dest Is Nothing Then
                dest = New CUserInfo
            End If
            Dim i As Integer
            Dim refer As Integer
            Dim oCUserReferLicenceGroup As CUserReferLicenceGroup
            ' AuthUserSetting is always rebuilt because Nothing is passed as its destination, so
            ' any setting dest already held is discarded. source.AuthUserSetting must not be
            ' Nothing, because both that helper and the refer-level copy below read from it.
            With dest

                ''   AuthUserSetting
                .AuthUserSetting = CUser.ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                ''   UserAuthData
                If source.UserAuthData IsNot Nothing Then
                    ' The card fields are written into the UserAuthData object dest already holds,
                    ' not into a new one. For any method other than CardAuth, that object is left
                    ' untouched.
                    With .UserAuthData
                        'カード認証の場合
                        Select Case source.UserAuthData.DeviceAuthMethod
                            Case "CardAuth"
                                'FeliCa、MiFareのカードタイプの場合、カード認証するデータを設定し直す
                                Select Case source.UserAuthData.CardType
                                    ' Only these three card types copy the authentication fields
                                    ' and the setting's card data; a CardAuth user with another
                                    ' card type keeps dest's previous values. The card data goes
                                    ' onto the setting rebuilt above, so this assignment has to
                                    ' come after that rebuild.
                                    Case "Felica", "Mifare", "Hid"
                                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                                        .AuthNo = source.UserAuthData.AuthNo
                                        .AuthDataSize = source.UserAuthData.AuthDataSize
                                        .AuthData = source.UserAuthData.AuthData
                                        .CardType = source.UserAuthData.CardType
                                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                                End Select
                        End Select
                    End With
                End If

                ''   AuthCounter
                If source.AuthCounter IsNot Nothing Then
                    ' A new counter object replaces any counter dest already had. When the source
                    ' has no counter, dest's existing AuthCounter is kept as it is.
                    .AuthCounter = New CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        i = 0
                        'TotalCounterList
                        .TotalCounterList = New CTypeCounterCollection
                        ' Each of the five lists is rebuilt element by element in source order, so
                        ' a source list of three entries gives three new counter objects. The
                        ' source lists are read directly, so each must be non-null whenever
                        ' source.AuthCounter is set.
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next
                        'CopyCounterList
                        .CopyCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next
                        'PrintCounterList
                        .PrintCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next
                        'ScanFaxCounterList
                        .ScanFaxCounterList = New CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(CUser.ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next
                        'TotalSizeCounterList
                        .TotalSizeCounterList = New CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            ' Size counters go through ConvertSizeCounter, unlike the four
                            ' type-counter lists above.
                            .TotalSizeCounterList.Add(CUser.ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With
                End If

                '新モデル（Uiは方向なし）の項目をデフォルト値で設定しないと
                '旧モデル（方向あり）に、項目が反映されない！
                '2015.06.15
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' These two values are the only refer-licence data this class takes from the
                    ' source; ConvertAuthUserSetting does not touch ReferLicence.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                'New-----------------------------------------------------------------------
                'UIの表示を反映
                '2012.01.18 ReferGroupSetting
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    'ReferGroup Add
                    For refer = 1 To 20
                        ' Twenty groups, numbered with the strings "1" through "20", are appended
                        ' after whatever the newly created setting already lists. None of their
                        ' content comes from the source.
                        oCUserReferLicenceGroup = New CUserReferLicenceGroup
                        With oCUserReferLicenceGroup
                            .ReferGroupNo = refer.ToString
                        End With
                        Call .ReferGroupList.Add(oCUserReferLicenceGroup)
                    Next refer
                End With
                'New-----------------------------------------------------------------------

                '   EditFlag
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                '   IsExecuteCounterClear
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With

            ' dest is returned even when the caller supplied it, so MoveCollection can ignore the
            ' result while CreateCollection depends on it.
            Return dest
        End Function
        ''' <summary>
        ''' CAuthUserSetting.
        ''' </summary>
        ''' <param name="source">[in]CAuthUserSetting for convert source.</param>
        ''' <param name="dest">[out]CAuthUserSetting for convert dest.</param>
        ''' <param name="oAppOption">[in]CAppOption.</param>
        ''' <returns>dest.</returns>
        ''' <remarks>CAuthUserSettingの生成</remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As SrcParameter.CAuthUserSetting, _
                                                      ByRef dest As CAuthUserSetting, _
                                                      ByVal oAppOption As CAppOption) As CAuthUserSetting
            ' dest is ByRef, so a caller passing a variable that holds Nothing also gets the new
            ' object back in that variable. ConvertItem passes a literal Nothing and uses only the
            ' return value.
            If dest Is Nothing Then
                dest = New CAuthUserSetting
            End If
            ' Nested groups such as TotalPrint and FunctionLimit are filled in on sub-objects dest
            ' already holds, so a new CAuthUserSetting must come with them already created. The
            ' source's matching groups are read directly and must likewise be non-null.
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
                'TotalPrint
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                'BwPrint
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'ColorPrint
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'ColorSend
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                'FunctionLimit
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    ' The string fields override the five flags just copied. Only the exact value
                    ' "Off" gives False, and any other value, Nothing included, gives True. For
                    ' example, EnableCopy2 = "Off" makes IsEnableCopy False even when the source's
                    ' IsEnableCopy was True.
                    With source.FunctionLimit
                        If .EnablePrint2 = "Off" Then dest.FunctionLimit.IsEnablePrint = False Else dest.FunctionLimit.IsEnablePrint = True
                        If .EnablePrintSend2 = "Off" Then dest.FunctionLimit.IsEnablePrintSend = False Else dest.FunctionLimit.IsEnablePrintSend = True
                        If .EnableCopy2 = "Off" Then dest.FunctionLimit.IsEnableCopy = False Else dest.FunctionLimit.IsEnableCopy = True
                        If .EnableScan2 = "Off" Then dest.FunctionLimit.IsEnableScan = False Else dest.FunctionLimit.IsEnableScan = True
                        If .EnableFaxSend2 = "Off" Then dest.FunctionLimit.IsEnableFaxSend = False Else dest.FunctionLimit.IsEnableFaxSend = True
                        ' These three flags end up True regardless of the source, which replaces
                        ' the IsSend and IsPrint values copied in the blocks above.
                        dest.ColorSend.IsSend = True
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    End With
                End With

                ' BoxNumberLimit
                ' Unity版DB追加項目対応
                With .BoxNumberLimit
                    ' Both the IsLimitOn/Limit pair and the LimitOn/LimitValue pair are copied
                    ' unchanged, with no mapping between the two.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With
            ' The same object is returned whether it was created here or passed in.
            Return dest
        End Function



        ''' <summary>
        ''' CTypeCounter.
        ''' </summary>
        ''' <param name="source">[in]CTypeCounter for convert source.</param>
        ''' <param name="dest">[in/out]CTypeCounter for convert dest.</param>
        ''' <returns>dest.</returns>
        ''' <remarks>CTypeCounterの生成</remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As SrcParameter.CTypeCounter, _
                                                  ByRef dest As CTypeCounter) As CTypeCounter
            ' Passing Nothing, as ConvertItem does, creates a new counter, while a non-null dest
            ' is overwritten in place. Only the counter type and count are copied.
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
        ''' CSizeCounter.
        ''' </summary>
        ''' <param name="source">[in]CSizeCounter for convert source.</param>
        ''' <param name="dest">[in/out]CSizeCounter for convert dest.</param>
        ''' <returns>dest.</returns>
        ''' <remarks>CSizeCounterの生成</remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As SrcParameter.CSizeCounter, _
                                                  ByRef dest As CSizeCounter) As CSizeCounter
            ' Works like ConvertTypeCounter: a Nothing dest is created, and only the size code and
            ' count are copied from the source.
            If dest Is Nothing Then
                dest = New CSizeCounter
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
