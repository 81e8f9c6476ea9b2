' Converts V30 user records of the user-auth data into V71 user records, with an application
' option deciding how enabled V30 functions map onto V71 colour permissions. CreateCollection
' converts every item into a new collection, while MoveCollection overwrites flagged items of an
' existing V71 collection in place. Both go through ConvertItem, which builds the user setting
' with ConvertAuthUserSetting, rebuilds each counter list with ConvertTypeCounter and
' ConvertSizeCounter, and fills refer-licence data. oAppOption is passed down unchanged and read
' only in ConvertAuthUserSetting.
Imports DRADEVIO.bt.psa.v4
Imports V30Device = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V71Device = DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports V30Plugin = DRADEVIO.bt.psa.v3.Plugin
Imports V3V04 = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V30toV71.UserAuth
    ''' <summary>
    ''' ユーザーデータ 
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CUser
        ''' <summary>
        ''' ユーザーデータ 
        ''' </summary>
        ''' <param name="sourceList">ユーザーデータコレクション</param>
        ''' <returns>バージョンV71のCUserInfoCollectionクラスのインスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As V30Device.UserAuth.CUserInfoCollection, ByVal oAppOption As V3V04.CAppOption) As V71Device.UserAuth.CUserInfoCollection
            ' One V71 item per source item, in order; a Nothing source item yields a Nothing
            ' entry, and a Nothing sourceList throws.
            Dim dest As New V71Device.UserAuth.CUserInfoCollection()
            For Each source As V30Device.UserAuth.CUserInfo In sourceList
                dest.Add(ConvertItem(source, Nothing, oAppOption))
            Next
            Return dest
        End Function
        ''' <summary>
        ''' ユーザーデータリスト
        ''' </summary>
        ''' <param name="sourceList">Sourceリスト</param>
        ''' <param name="destList">Destリスト</param>
        ''' <param name="intStartIndex">開始位置</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As V30Device.UserAuth.CUserInfoCollection, ByRef destList As V71Device.UserAuth.CUserInfoCollection, intStartIndex As Integer, ByVal oAppOption As V3V04.CAppOption) As Integer
            ' Returns the number of destination items overwritten. Destination slots at or after
            ' intStartIndex flagged Appended or Deleted are listed first, then filled in order by
            ' source items flagged Appended, Deleted or Modified. These flag sets differ from the
            ' ones used in CTrack.MoveCollection. Example: slots 2 and 4 are flagged and the
            ' source flags are Modified, Registered, Deleted, Appended. Slot 2 gets the first
            ' item, slot 4 gets the third, the loop ends at the fourth, and 2 is returned.
            Dim intIdx As Integer
            Dim intIdxOfArray As Integer
            Dim arrIdxDest As Integer() = Nothing

            intIdxOfArray = 0
            Dim intIdxSource As Integer = 0
            ' When intStartIndex is at or past Count, nothing is listed and 0 is returned.
            With destList
                ' コピー先のコレクションの Added、Deleted フラグが設定された要素を列挙する
                If intStartIndex < .Count Then
                    For intIdx = intStartIndex To .Count - 1
                        Select Case .Item(intIdx).EditFlag
                            Case V71Device.Common.CEnumDefine.EEditFlag.Appended, V71Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' arrIdxDest grows by one element per match, so it ends holding
                                ' intIdxOfArray positions in ascending order.
                                ReDim Preserve arrIdxDest(intIdxOfArray)
                                arrIdxDest(intIdxOfArray) = intIdx
                                intIdxOfArray += 1
                        End Select
                    Next intIdx

                    If intIdxOfArray > 0 Then
                        ' コピー元のコレクションの Added、Modified、Deleted フラグが設定された要素を、コピー先の順番に設定する
                        For Each objInfoSource As V30Device.UserAuth.CUserInfo In sourceList
                            Select Case objInfoSource.EditFlag
                                Case V30Device.Common.CEnumDefine.EEditFlag.Appended, V30Device.Common.CEnumDefine.EEditFlag.Deleted, V30Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Flagged source items past the last slot found are not written. The existing
                                    ' dest item is updated in place, so the return value is not
                                    ' needed.
                                    If intIdxSource >= intIdxOfArray Then Exit For
                                    ConvertItem(objInfoSource, .Item(arrIdxDest(intIdxSource)), oAppOption)
                                    intIdxSource += 1
                            End Select
                        Next objInfoSource
                    End If
                End If
            End With
            '処理済み件数の返却
            Return intIdxSource

        End Function
        ''' <summary>
        ''' ユーザーデータ
        ''' </summary>
        ''' <param name="source">CUserInfo</param>
        ''' <param name="dest">CUserInfo</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V30Device.UserAuth.CUserInfo, _
                                           ByVal dest As V71Device.UserAuth.CUserInfo, ByVal oAppOption As V3V04.CAppOption) As V71Device.UserAuth.CUserInfo
            ' Updates dest in place, or a new V71 user when dest is Nothing, and returns it. A
            ' Nothing source returns Nothing at once.
            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New V71Device.UserAuth.CUserInfo()
            End If

            With dest
                ' 認証設定パラメータ情報 
                If Not source.AuthUserSetting Is Nothing Then
                    ' Passing Nothing yields a freshly built setting, so an existing dest's
                    ' AuthUserSetting is replaced, not merged.
                    .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
                End If
                ' 利用者別カウンター情報 
                If Not source.AuthCounter Is Nothing Then
                    ' A missing source counter leaves dest's AuthCounter as it was. Otherwise a
                    ' new counter replaces it and all five lists are rebuilt in source order.
                    .AuthCounter = New V71Device.UserAuth.Parameter.CAuthCounter()
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType
                        Dim idxTotal As Integer = 0
                        .TotalCounterList = New V71Device.UserAuth.Parameter.CTypeCounterCollection
                        For idxTotal = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(idxTotal), Nothing))
                        Next
                        .CopyCounterList = New V71Device.UserAuth.Parameter.CTypeCounterCollection
                        For idxTotal = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(idxTotal), Nothing))
                        Next
                        .PrintCounterList = New V71Device.UserAuth.Parameter.CTypeCounterCollection
                        For idxTotal = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(idxTotal), Nothing))
                        Next
                        .ScanFaxCounterList = New V71Device.UserAuth.Parameter.CTypeCounterCollection
                        For idxTotal = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(idxTotal), Nothing))
                        Next
                        .TotalSizeCounterList = New V71Device.UserAuth.Parameter.CSizeCounterCollection
                        For idxTotal = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(idxTotal), Nothing))
                        Next
                    End With
                End If

                ' Reads source.AuthUserSetting and writes dest.AuthUserSetting with no null check,
                ' so both must be set by this point. For dest, that means the source setting was
                ' present above.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim intNum As Integer
                    ' Appends twenty group entries, numbered "1" to "20" as strings, to the
                    ' refer-group list. No source data is read for them, and nothing else in the
                    ' entries is set here.
                    For intNum = 1 To 20
                        Dim objItem As V71Device.UserAuth.Parameter.CUserReferLicenceGroup = New V71Device.UserAuth.Parameter.CUserReferLicenceGroup()
                        objItem.ReferGroupNo = intNum.ToString()
                        .ReferGroupList.Add(objItem)
                    Next
                End With


                ' The edit flag goes through the V30toV71 Common helper because the V30 and V71
                ' enums are separate types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function 'ConvertItem

#Region "ConvertChild"
        ''' <summary>
        ''' ユーザー情報
        ''' </summary>
        ''' <param name="source">CAuthUserSetting</param>
        ''' <param name="dest">CAuthUserSetting</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As V30Device.UserAuth.Parameter.CAuthUserSetting, _
                                                     ByRef dest As V71Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As V3V04.CAppOption) As V71Device.UserAuth.Parameter.CAuthUserSetting
            ' source must not be Nothing. Plain fields are copied directly, and nested groups such
            ' as FunctionLimit and TotalPrint are written into objects dest already holds.
            ' oAppOption is dereferenced only when some V30 function is enabled.
            If dest Is Nothing Then
                dest = New V71Device.UserAuth.Parameter.CAuthUserSetting()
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
                ' SynchronizedTrack follows the copied track name: any non-empty name gives "On",
                ' while Nothing or "" gives "Off".
                If Not String.IsNullOrEmpty(.TrackName) Then
                    .SynchronizedTrack = "On"
                Else
                    .SynchronizedTrack = "Off"
                End If

                With .FunctionLimit
                    .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                    .IsEnableScan = source.FunctionLimit.IsEnableScan
                    .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                    .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                    .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                    .IsEnableBox = source.FunctionLimit.IsEnableBox

                    ' Each V71 colour-level permission comes from the matching V30 Boolean.
                    ' Disabled gives "Off"; enabled gives "All" when
                    ' BulkFunctionConvertTrueIsColor is True and "BlackOnly" otherwise. Example:
                    ' IsEnableCopy True with the option False gives EnableCopy2 "BlackOnly", and
                    ' IsEnableCopy False gives "Off" whatever the option is.
                    If source.FunctionLimit.IsEnablePrint = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrint2 = "Off"
                    End If

                    If source.FunctionLimit.IsEnablePrintSend = True Then
                        If oAppOption.BulkFunctionConvertTrueIsColor = True Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        .EnablePrintSend2 = "Off"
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

                    ' IsEnableBox is copied above but has no colour-level counterpart set here.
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

                ' The limit blocks are copied field by field without any change in value.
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

                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With

            Return dest

        End Function 'ConvertAuthUserSetting

        ''' <summary>
        ''' 種類別使用量
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As V30Device.UserAuth.Parameter.CTypeCounter, _
                                                    ByRef dest As V71Device.UserAuth.Parameter.CTypeCounter) As V71Device.UserAuth.Parameter.CTypeCounter
            ' Copies counter type and count into dest, creating dest when it is Nothing; the ByRef
            ' parameter lets a caller's Nothing variable receive the new object.
            If dest Is Nothing Then
                dest = New V71Device.UserAuth.Parameter.CTypeCounter()
            End If
            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function


        ''' <summary>
        ''' サイズ別使用量
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As V30Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As V71Device.UserAuth.Parameter.CSizeCounter) As V71Device.UserAuth.Parameter.CSizeCounter
            ' Copies size code and count; ConvertItem calls it for each entry of
            ' TotalSizeCounterList.
            If dest Is Nothing Then
                dest = New V71Device.UserAuth.Parameter.CSizeCounter()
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
