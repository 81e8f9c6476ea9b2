' Converts user-authentication records from the V71 data objects into V421 ones, either as a new
' collection or by writing into a destination collection that has already been edited.
' CreateCollection and MoveCollection pass each record through ConvertItem. ConvertItem builds the
' auth user setting with ConvertAuthUserSetting and rebuilds the counter lists with
' ConvertTypeCounter and ConvertSizeCounter. MoveCollection pairs source and destination records
' only by their order among non-deleted entries, so the destination must already hold its records
' before it is called. Every converted record gets its edit flag through
' Common.CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV421.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Namespace V71toV421.UserAuth
    ''' <summary>
    ''' Holds only Shared functions and keeps no state between calls, so the conversions can be
    ''' called in any order.
    ''' </summary>
    Public Class CUser
#Region "Shared"
#Region "全件変換/一部変換"

        ''' <summary>
        ''' CUserInfoCollectionからCUserInfoCollectionの全件変換を行う
        ''' </summary>
        ''' <param name="sourceList">ソース用リスト</param>
        ''' <returns>変換済みのCUserInfoCollectionオブジェクト</returns>
        ''' <remarks>GetCreate</remarks>
        ''' <history>
        ''' [Declared]2011/01/17
        ''' </history>
        Public Overloads Shared Function CreateCollection( _
                ByVal sourceList As DataObjectV71.Device.UserAuth.CUserInfoCollection _
                , oAppOption As CAppOption _
                ) As DataObjectV421.Device.UserAuth.CUserInfoCollection
            ' Every source record is converted into a new object, whatever its edit flag; unlike
            ' MoveCollection, nothing is filtered here. A Nothing entry in sourceList adds Nothing
            ' to destList, because ConvertItem returns Nothing for it.
            Dim destList As New DataObjectV421.Device.UserAuth.CUserInfoCollection
            For Each oUserInfo As DataObjectV71.Device.UserAuth.CUserInfo In sourceList
                destList.Add(ConvertItem(oUserInfo, Nothing, oAppOption))
            Next
            Return destList
        End Function


        ''' <summary>
        ''' CUserInfoCollectionからCUserInfoCollectionの部分更新変換を行う
        ''' </summary>
        ''' <param name="sourceList">ソース用リスト</param>
        ''' <param name="destList">デスティネーション用リスト(This)</param>
        ''' <param name="intStartIndex">destListの移動開始インデックス</param>
        ''' <param name="oAppOption">AppOptionを返却します。</param>
        ''' <returns>変換を行なった個数</returns>
        ''' <remarks>GetWithoutCreate</remarks>
        ''' <history>
        ''' [Declared]2010/08/31
        ''' </history>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV71.Device.UserAuth.CUserInfoCollection _
                                                        , ByRef destList As DataObjectV421.Device.UserAuth.CUserInfoCollection _
                                                        , ByVal intStartIndex As Integer _
                                                        , oAppOption As CAppOption) As Integer

            ' intDestIndex collects the destination positions that may be overwritten.
            ' intConvertedCount is both the next free position in intDestIndex and the value
            ' returned.
            Dim i As Integer
            Dim intDestIndex() As Integer = Nothing
            Dim intDestCount As Integer = 0
            Dim intConvertedCount As Integer = 0

            ' destは基本的に編集済みであるため、間引かれた状態なので
            ' 更新先インデックスを作成しておく。
            With destList
                ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
                If intStartIndex < .Count Then
                    ' Only Appended, Registered and Modified destination entries become targets.
                    ' For example, with flags [Registered, Deleted, Modified, Appended] and
                    ' intStartIndex 1, intDestIndex becomes [2, 3].
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Registered _
                                    , DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' ReDim Preserve grows the array by one slot for each target. On
                                ' the first pass it creates the array from Nothing.
                                ReDim Preserve intDestIndex(intDestCount)
                                intDestIndex(intDestCount) = i
                                intDestCount += 1
                            Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' 削除されたものなので、インデックスにしない。
                        End Select
                    Next

                    ' 更新先が1件もない場合、全て削除されているため、変換なし
                    If intDestCount > 0 Then
                        ' Source and dest are paired purely by position among non-deleted entries.
                        ' Non-deleted source entries beyond intDestIndex are not written.
                        For Each oUserInfo As DataObjectV71.Device.UserAuth.CUserInfo In sourceList
                            ' Continuing the example, source flags [Modified, Deleted, Registered,
                            ' Appended] write source 0 into dest 2 and source 2 into dest 3.
                            ' Source 3 then reaches the Exit For, and the call returns 2.
                            Select Case oUserInfo.EditFlag
                                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered _
                                        , DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' 前項にも記載があれ百ように、addはUpdとして扱われる
                                    If intConvertedCount >= intDestCount Then Exit For
                                    ' Passing the existing destination item makes ConvertItem fill
                                    ' that object instead of creating a new one, so its return
                                    ' value is not needed.
                                    ConvertItem(oUserInfo, .Item(intDestIndex(intConvertedCount)), oAppOption)
                                    intConvertedCount += 1
                                Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' 削除のため何もしない
                            End Select
                        Next
                    End If
                End If
            End With

            ' At most intDestCount, and 0 when no destination entry at or after intStartIndex
            ' qualifies.
            Return intConvertedCount
        End Function
#End Region

#Region "単一インスタンス変換"

        ''' <summary>
        ''' CUserInfoをCUserInfoに変換する
        ''' </summary>
        ''' <param name="source">ソース</param>
        ''' <param name="dest">デスティネーション</param>
        ''' <returns>変換値</returns>
        ''' <remarks>GetCreateSingle</remarks>
        ''' <history>
        ''' [Declared]2010/08/31
        ''' </history>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV71.Device.UserAuth.CUserInfo _
                                                     , ByVal dest As DataObjectV421.Device.UserAuth.CUserInfo _
                                                     , oAppOption As CAppOption) As DataObjectV421.Device.UserAuth.CUserInfo
            ' This is the only null check on source; every later step dereferences source and its
            ' sections directly.
            If source Is Nothing Then
                Return Nothing
            End If

            ' CreateCollection passes Nothing here and gets a new object; MoveCollection passes an
            ' existing item, which is filled in place.
            If dest Is Nothing Then
                dest = New DataObjectV421.Device.UserAuth.CUserInfo
            End If
            Dim oDestination As DataObjectV421.Device.UserAuth.CUserInfo = dest

            ' 1.AuthUserSettingの変換
            oDestination.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            ' 2.UserAuthDataの変換
            If Not source.UserAuthData() Is Nothing Then
                ' Writes into the UserAuthData object the destination already holds; no new one is
                ' created. Fields are copied only when the method is exactly "CardAuth"; any other
                ' method leaves them untouched.
                Dim oUserAuthData As DataObjectV421.Device.UserAuth.Parameter.CUserAuthData = oDestination.UserAuthData
                If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                    oUserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                    oUserAuthData.AuthNo = source.UserAuthData.AuthNo
                    oUserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize
                    oUserAuthData.AuthData = source.UserAuthData.AuthData
                    oUserAuthData.CardType = source.UserAuthData.CardType
                    ' CardAuthData comes from the source's AuthUserSetting rather than from
                    ' UserAuthData, and is copied only in the CardAuth case.
                    dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                End If
                oUserAuthData = Nothing
            End If

            ' 2.AuthCounterの変換
            If Not source.AuthCounter() Is Nothing Then
                ' A new AuthCounter replaces any existing one, so counts held by an earlier
                ' destination record are discarded. Each list below is rebuilt in the same order
                ' as its source list.
                oDestination.AuthCounter = New DataObjectV421.Device.UserAuth.Parameter.CAuthCounter

                With oDestination.AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    Dim i As Integer

                    i = 0
                    .TotalCounterList = New DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection
                    ' An empty source list gives the loop 0 To -1, so the body is skipped and the
                    ' destination list stays empty.
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add( _
                                ConvertTypeCounter( _
                                        source.AuthCounter.TotalCounterList(i), Nothing _
                                        ) _
                                )
                    Next

                    .CopyCounterList = New DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add( _
                                ConvertTypeCounter( _
                                        source.AuthCounter.CopyCounterList(i), Nothing _
                                        ) _
                                )
                    Next

                    .PrintCounterList = New DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add( _
                                ConvertTypeCounter( _
                                        source.AuthCounter.PrintCounterList(i), Nothing _
                                        ) _
                                )
                    Next

                    .ScanFaxCounterList = New DataObjectV421.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add( _
                                ConvertTypeCounter( _
                                        source.AuthCounter.ScanFaxCounterList(i), Nothing _
                                        ) _
                                )
                    Next

                    .TotalSizeCounterList = New DataObjectV421.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add( _
                                ConvertSizeCounter( _
                                        source.AuthCounter.TotalSizeCounterList(i), Nothing _
                                        ) _
                                )
                    Next
                End With

                ' 3.ReferLicense の変換
                With oDestination.AuthUserSetting.ReferLicence.ReferLevelSetting
                    ' This ReferLicence step sits inside the AuthCounter branch, so it runs only
                    ' when the source has an AuthCounter. It fills the AuthUserSetting created at
                    ' the top of this method.
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                With oDestination.AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim oReferGroup As DataObjectV421.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    ' Appends 20 groups numbered "1" to "20", each with its other properties left
                    ' at defaults. They are added after whatever ReferGroupList the new
                    ' AuthUserSetting already contains.
                    For intCnt As Integer = 1 To 20
                        oReferGroup = New DataObjectV421.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        oReferGroup.ReferGroupNo = intCnt.ToString
                        .ReferGroupList.Add(oReferGroup)
                    Next
                End With
            End If
            With oDestination
                ' Runs for every non-Nothing source, whichever of the optional branches above were
                ' taken.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest
        End Function

        ''' <summary>
        ''' CAuthUserSettingをCAuthUserSettingに変換する
        ''' </summary>
        ''' <param name="source">ソース</param>
        ''' <param name="dest">デスティネーション</param>
        ''' <returns>変換値</returns>
        ''' <remarks>GetCreateSingle</remarks>
        ''' <history>
        ''' [Declared]2010/12/08
        ''' </history>
        Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting _
                , ByRef dest As DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting _
                , oAppOption As CAppOption) As DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting
            ' dest is ByRef, so a new object created here also reaches the caller's variable, not
            ' only the return value.
            If dest Is Nothing Then
                dest = New DataObjectV421.Device.UserAuth.Parameter.CAuthUserSetting
            End If

            ' source and each of its sub-settings are dereferenced without checks, so none of them
            ' may be Nothing.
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

                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                ' Five of these Boolean flags are copied here but then overwritten by the
                ' string-based block below.
                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox
                    .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                    .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                    .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                    .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                    ' The five "...2" string fields decide the final flags. Exactly "Off" gives
                    ' False, and any other value gives True. For example, EnableCopy2 = "On" with
                    ' IsEnableCopy = False still yields IsEnableCopy = True.
                    With source.FunctionLimit
                        '--2017/02/01 PMLA機能 Start--
                        If .EnablePrint2 = "Off" Then
                            dest.FunctionLimit.IsEnablePrint = False
                        Else
                            dest.FunctionLimit.IsEnablePrint = True
                        End If
                        If .EnablePrintSend2 = "Off" Then
                            dest.FunctionLimit.IsEnablePrintSend = False
                        Else
                            dest.FunctionLimit.IsEnablePrintSend = True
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
                        '--2017/02/01 PMLA機能 End--
                        
                        dest.ColorSend.IsSend = True
                        ' Together with the line above, this sets ColorSend.IsSend,
                        ' ColorPrint.IsPrint and BwPrint.IsPrint to True regardless of the values
                        ' copied from the source earlier in this method.
                        dest.ColorPrint.IsPrint = True
                        dest.BwPrint.IsPrint = True
                    End With
                End With

                With .BoxNumberLimit
                    ' Both forms of the box limit, the IsLimitOn/Limit pair and the
                    ' LimitOn/LimitValue pair, are carried over unchanged.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' CTypeCounterをCTypeCounterに変換する
        ''' </summary>
        ''' <param name="source">ソース</param>
        ''' <param name="dest">デスティネーション</param>
        ''' <returns>変換値</returns>
        ''' <remarks>GetCreateSingle</remarks>
        ''' <history>
        ''' [Declared]2010/12/08
        ''' </history>
        Public Overloads Shared Function ConvertTypeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CTypeCounter _
                , ByRef dest As DataObjectV421.Device.UserAuth.Parameter.CTypeCounter _
                ) As DataObjectV421.Device.UserAuth.Parameter.CTypeCounter

            ' dest is ByRef, so a created counter reaches the caller too. ConvertItem passes
            ' Nothing and uses the return value.
            If dest Is Nothing Then
                dest = New DataObjectV421.Device.UserAuth.Parameter.CTypeCounter
            End If

            ' Only the type and count are copied; source must not be Nothing.
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function

        ''' <summary>
        ''' CSizeCounterをCSizeCounterに変換する
        ''' </summary>
        ''' <param name="source">ソース</param>
        ''' <param name="dest">デスティネーション</param>
        ''' <returns>変換値</returns>
        ''' <remarks>GetCreateSingle</remarks>
        ''' <history>
        ''' [Declared]2010/12/08
        ''' </history>
        Public Overloads Shared Function ConvertSizeCounter(ByVal source As DataObjectV71.Device.UserAuth.Parameter.CSizeCounter _
                , ByRef dest As DataObjectV421.Device.UserAuth.Parameter.CSizeCounter _
                ) As DataObjectV421.Device.UserAuth.Parameter.CSizeCounter

            ' Works like ConvertTypeCounter, keyed by size code instead of counter type.
            If dest Is Nothing Then
                dest = New DataObjectV421.Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
#End Region

#End Region

    End Class
End Namespace
