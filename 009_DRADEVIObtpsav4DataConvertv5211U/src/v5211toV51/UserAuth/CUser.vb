' Converts user-authentication records from the v5.2.11 data objects into the v5.1 data objects.
' CreateCollection builds a new v5.1 collection with one converted entry per source item.
' MoveCollection instead overwrites existing v5.1 entries that are flagged Appended or Modified,
' starting at a given index. Both go through ConvertItem, which hands the user settings to
' ConvertAuthUserSetting and the counters to ConvertTypeCounter and ConvertSizeCounter, then fills
' in v5.1 reference-group defaults. The CAppOption argument is only passed down to the CCommon
' function-limit conversions.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity.v5211toV51.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common

Namespace v5211toV51.UserAuth
    ''' <summary>
    ''' Every member is Shared, so the class keeps no state between calls.
    ''' </summary>
    Public Class CUser

#Region "Collection用変換メソッド"

        ''' <summary>
        ''' v5.2.11版のCollectionクラスをv5.1版のCollectionクラスに変換
        ''' </summary>
        ''' <param name="sourceList">v5.2.11版CUserInfoCollectionクラス</param>
        ''' <returns>v5.1版CUserInfoCollectionクラス</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function CreateCollection( _
            ByVal sourceList As v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection, _
            ByVal oAppOption As CAppOption) _
                             As v4.DataObjectV51.Device.UserAuth.CUserInfoCollection

            ' Through the Imports, this unqualified name resolves to the v5.1 collection type. An
            ' empty sourceList gives an empty collection.
            Dim destList As New CUserInfoCollection()
            For Each sourceItem As v4.DataObjectV5211.Device.UserAuth.CUserInfo In sourceList

                ' Passing Nothing as dest makes ConvertItem build a fresh v5.1 item for each
                ' source item. A Nothing source item yields Nothing, and that Nothing is added
                ' rather than skipped.
                destList.Add(ConvertItem(sourceItem, Nothing, oAppOption))

            Next sourceItem

            Return destList

        End Function

        ''' <summary>
        ''' v5.2.11版のCollectionクラスをv5.1版のCollectionクラスにIndexに対して1:1マッピングで変換
        ''' </summary>
        ''' <param name="sourceList">v5.2.11版CUserInfoCollectionクラス</param>
        ''' <param name="destList">v5.1版CUserInfoCollectionクラス</param>
        ''' <param name="intStartIndex">v5.1版CUserInfoCollectionのStartIndex</param>
        ''' <returns>変換したデータ数</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function MoveCollection( _
            ByVal sourceList As v4.DataObjectV5211.Device.UserAuth.CUserInfoCollection, _
            ByRef destList As v4.DataObjectV51.Device.UserAuth.CUserInfoCollection, _
            ByVal intStartIndex As Integer, _
            ByVal oAppOption As CAppOption
        ) As Integer

            Dim i As Integer = 0
            Dim intTargetCount As Integer = 0
            ' Holds the destList indexes to be overwritten, in ascending order. It stays Nothing
            ' until the first matching item is found.
            Dim intTargetIndex() As Integer = Nothing
            Dim intDestCount As Integer = 0


            ' Returns 0 and leaves destList untouched when intStartIndex is past the last
            ' index. With Count 5, a start of 5 returns 0, and an empty destList always
            ' returns 0.
            If intStartIndex > destList.Count - 1 Then
                Return intDestCount
            End If

            With destList
                ' 変換対象のデータ数for文の中で. CountとかBaseListに触りたくないので.
                For i = intStartIndex To .Count - 1
                    ' Example: with start 2 and Count 6, if items 2 and 4 are Appended or Modified
                    ' and items 3 and 5 are neither, the loop leaves intTargetIndex = {2, 4} and
                    ' intTargetCount = 2.
                    Select Case .Item(i).EditFlag
                        ' New か Edit なら対象と判定
                        Case v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
                            ' 1ずつインクリメントしてもし失敗したときは, チューニングする.
                            ReDim Preserve intTargetIndex(intTargetCount)
                            ' Records the position rather than the item, so the later overwrite
                            ' works on the object already in destList.
                            intTargetIndex(intTargetCount) = i
                            intTargetCount += 1
                    End Select
                Next i

                ' 値があれば変換
                If intTargetCount > 0 Then

                    ' コンバート
                    For Each sourceItem As v4.DataObjectV5211.Device.UserAuth.CUserInfo In sourceList
                        ' Editflagを変換して判別する.
                        Select Case sourceItem.EditFlag
                            ' New/Edit/NoChangedの場合だけコピー
                            Case v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 v4.DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' 上書きコピー
                                If intDestCount >= intTargetCount Then Exit For
                                ' ConvertItem receives the existing v5.1 item and writes into that
                                ' object, so destList keeps its entries and order. That call
                                ' replaces the item's AuthUserSetting with a new object and does
                                ' not update the old one.
                                ConvertItem(sourceItem, .Item(intTargetIndex(intDestCount)), oAppOption)
                                ' Each source item flagged New, Edit or NoChanged takes the next
                                ' recorded slot in source order. Items with any other flag consume
                                ' no slot. Once intTargetCount slots are filled, the remaining
                                ' such source items are skipped.
                                intDestCount = intDestCount + 1
                        End Select
                    Next sourceItem
                End If
            End With

            ' Gives the number of entries overwritten, which is never more than intTargetCount.
            ' Continuing the example, three Registered source items fill indexes 2 and 4, the
            ' third is skipped, and 2 is returned. With no flagged destination items, 0 is
            ' returned.
            Return intDestCount

        End Function

#End Region


        ''' <summary>
        ''' v5.2.11版のUserAuthDataクラスをv5.1版のUserAuthDataクラスに変換
        ''' </summary>
        ''' <param name="Source">v5.2.11版CUserInfoクラス</param>
        ''' <param name="dest">v5.1版UserAuthDataクラス</param>
        ''' <param name="oAppOption">AppOption</param>
        ''' <returns>v5.1版UserAuthDataクラス</returns>
        ''' <remarks>
        ''' </remarks>
        ''' <History>
        '''     Created 2013/03/14 v5.2.11版のUserAuthDataクラスをv5.1版のUserAuthDataクラスに変換
        ''' </History>
        Public Shared Function ConvertItem( _
                    ByVal source As v4.DataObjectV5211.Device.UserAuth.CUserInfo, _
                    ByVal dest As v4.DataObjectV51.Device.UserAuth.CUserInfo, _
                    ByVal oAppOption As CAppOption) As v4.DataObjectV51.Device.UserAuth.CUserInfo

            ' With no source there is nothing to map, and dest is returned neither created nor
            ' changed.
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                ' A new item is built only when the caller supplies none. CreateCollection always
                ' takes this path; MoveCollection never does.
                dest = New CUserInfo()
            End If

            With dest
                ' Passing Nothing means the setting is always rebuilt on a new object, so any
                ' AuthUserSetting already on dest is discarded. source.AuthUserSetting is read
                ' without a null check.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

                If (Not source.UserAuthData Is Nothing) Then
                    With .UserAuthData
                        ' Only card-authentication data is copied. For any other method string,
                        ' dest's UserAuthData keeps whatever values it already held.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                        End If
                    End With
                End If


                ' When the source has no counter block, dest keeps its existing AuthCounter and
                ' the reference-licence defaults below are not applied.
                If (Not source.AuthCounter Is Nothing) Then
                    .AuthCounter = New v4.DataObjectV51.Device.UserAuth.Parameter.CAuthCounter()
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim i As Integer = 0

                        ' Each counter list is replaced by a new collection, so converted counters
                        ' never mix with old entries, and their order and count follow the source.
                        ' The source lists are read without null checks.
                        .TotalCounterList = New v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New v4.DataObjectV51.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next
                    End With

                    ' This has to run after the AuthUserSetting conversion above, otherwise these
                    ' defaults would land on a setting object that is then thrown away.
                    .AuthUserSetting.ReferLicence.ReferLevelSetting.SetDefault()

                    ' 5.1版の参照グループとしてgroupNo 1～20を追加する
                    Dim groupNo As Integer = 1
                    Dim iUserReferLicenceGroup As v4.DataObjectV51.Device.UserAuth.Parameter.CUserReferLicenceGroup = Nothing

                    With .AuthUserSetting.ReferLicence.ReferGroupSetting
                        ' The groups "1" through "20" are added as strings to the setting created
                        ' earlier in this call, so repeated conversions of the same dest do not
                        ' pile up groups from earlier runs.
                        For groupNo = 1 To 20
                            iUserReferLicenceGroup = New v4.DataObjectV51.Device.UserAuth.Parameter.CUserReferLicenceGroup()
                            iUserReferLicenceGroup.ReferGroupNo = groupNo.ToString()
                            .ReferGroupList.Add(iUserReferLicenceGroup)
                        Next
                    End With

                End If

                ' The flag is mapped through CCommon whether or not the counter block existed, and
                ' MoveCollection uses it to decide what gets overwritten next time.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With
            ' Returns the caller's object when one was given, otherwise the new one.
            Return dest

        End Function

        ''' <summary>
        ''' v5.2.11版のExternalServerAccount情報をv5.1の情報に変換
        ''' </summary>
        ''' <param name="source">v5.2.11CAuthUserSettingクラス</param>
        ''' <param name="dest">v5.1CAuthUserSettingクラス</param>
        ''' <returns>v5.1CAuthUserSettingクラス</returns>
        ''' <remarks>
        '''     Created 2013/03/14 v5.2.11版のCAuthUserSettingクラスをv5.1版のCAuthUserSettingクラスに変換
        ''' </remarks>
        ''' <History>
        '''     Update 2013/08/09 for PJ#51340 FxDev 30287 v5.2.11へのFeature UpやIssue fixを行ない、v5.2.1相当のv5.2.11に仕上げる
        ''' </History>
        Public Overloads Shared Function ConvertAuthUserSetting( _
                    ByVal source As v4.DataObjectV5211.Device.UserAuth.Parameter.CAuthUserSetting, _
                    ByRef dest As v4.DataObjectV51.Device.UserAuth.Parameter.CAuthUserSetting, _
                    ByVal oAppOption As CAppOption) As v4.DataObjectV51.Device.UserAuth.Parameter.CAuthUserSetting

            ' Because dest is ByRef, a caller's Nothing variable is also set to the new instance.
            If dest Is Nothing Then
                dest = New v4.DataObjectV51.Device.UserAuth.Parameter.CAuthUserSetting()
            End If

            With dest
                ' Plain field copies. There is no guard for a Nothing source, so one would fail
                ' here.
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
                .AccountStop = source.AccountStop

                ' The value copied here is replaced with True further down, so the v5.1 result
                ' always has ColorSend.IsSend set to True.
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                    '5.1版ではセット変換を行う
                    .EnableCopy2 = CCommon.ConvertFunctionLimitv5211toV51forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                    '5.1特有プロパティをセット(定数により変換)
                    .EnablePrint2 = CCommon.ConvertFunctionLimitv5211toV51forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                    '5.1特有プロパティをセット
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    '5.1特有プロパティをセット
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With
                '5.1特有プロパティのセット
                .ColorSend.IsSend = True
                ' No source value is read for the v5.1 colour and black-and-white print flags, so
                ' both always come out True.
                .ColorPrint.IsPrint = True
                .BwPrint.IsPrint = True

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Copies the counter type and count into dest, creating dest when it is Nothing. Callers
        ''' in this class always pass Nothing, so each result is a new object.
        ''' </summary>
        Public Shared Function ConvertTypeCounter( _
            ByVal source As v4.DataObjectV5211.Device.UserAuth.Parameter.CTypeCounter, _
            ByRef dest As v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounter _
            ) As v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New v4.DataObjectV51.Device.UserAuth.Parameter.CTypeCounter()
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Works the same way as ConvertTypeCounter, but keyed by paper size code instead of
        ''' counter type. Callers here always pass Nothing, so each result is a new object.
        ''' </summary>
        Public Shared Function ConvertSizeCounter( _
            ByVal source As v4.DataObjectV5211.Device.UserAuth.Parameter.CSizeCounter, _
            ByRef dest As V4.DataObjectV51.Device.UserAuth.Parameter.CSizeCounter _
            ) As V4.DataObjectV51.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New v4.DataObjectV51.Device.UserAuth.Parameter.CSizeCounter()
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

    End Class

End Namespace
