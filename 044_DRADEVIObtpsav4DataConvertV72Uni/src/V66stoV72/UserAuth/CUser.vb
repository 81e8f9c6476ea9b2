' Converts user-authentication records from the V66s data objects into the V72 data objects.
' CreateCollection builds a new V72 collection by converting every source record, while
' MoveCollection overwrites existing destination entries flagged Appended or Modified, from a
' given start index onward. Both paths go through ConvertItem, which fills the per-user settings
' through ConvertAuthUserSetting, then card data, counters (via ConvertTypeCounter and
' ConvertSizeCounter), reference-licence settings and the edit flag. IsMonochrome changes only
' three function-limit values in ConvertAuthUserSetting, and oAppOption is handed down but never
' read by the code here.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.UserAuth.Parameter
Namespace V66stoV72.UserAuth
    Public Class CUser

        ''' <summary>
        ''' CUserInfoCollection の新しいインスタンスを生成します
        ''' </summary>
        ''' <param name="sourceList">変換元のオブジェクト</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <param name="IsMonochrome">モノクロ機フラグ</param>
        ''' <returns>CUserInfoCollection のインスタンス</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV66s.Device.UserAuth.CUserInfoCollection, _
                                                ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption, _
                                                ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CUserInfoCollection

            ' A fresh collection is built, and every source item is converted with dest Nothing,
            ' so ConvertItem allocates each V72 record. Items are converted whatever their
            ' EditFlag, Deleted included.
            Dim CUserInfoCollectionObject As New DataObjectV72.Device.UserAuth.CUserInfoCollection

            Dim item As DataObjectV66s.Device.UserAuth.CUserInfo

            ' A Nothing sourceList makes For Each throw. A Nothing element yields Nothing from
            ' ConvertItem, and that Nothing is passed to Add.
            For Each item In sourceList

                ' The return value of ConvertItem is used here because it is the only reference to
                ' the newly created record.
                CUserInfoCollectionObject.Add(CUser.ConvertItem(item, Nothing, oAppOption, IsMonochrome))

            Next

            Return CUserInfoCollectionObject

        End Function

        ''' <summary>
        ''' UserInfoCollection の変更によらない項目を既存のリストに書き込みます
        ''' </summary>
        ''' <param name="sourceList">UserInfoCollection</param>
        ''' <param name="destList">書き込み先の UserInfoCollection</param>
        ''' <param name="intStartIndex">書き込みを開始するインデックス</param>
        ''' <returns>書き込んだコレクションの数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV66s.Device.UserAuth.CUserInfoCollection, _
                                    ByRef destList As DataObjectV72.Device.UserAuth.CUserInfoCollection, _
                                    ByVal intStartIndex As Integer, _
                                    ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption, _
                                    ByVal IsMonochrome As Boolean) As Integer


            ' Holds the destination indices that may be overwritten. It starts as Nothing and
            ' grows by one element per match, so it is only read when AuthEditCount > 0.
            Dim listDestAuthNo() As Integer = Nothing
            Dim AuthEditCount As Integer = 0
            ' Counts the source items written into destList and is the function's result.
            Dim listIndex As Integer = 0
            Dim i As Integer = 0

            'コレクションの最後を越えたら終了
            If intStartIndex < destList.Count Then

                ' 変換先のコレクションの編集をサーチして配列に積む

                With destList
                    ' Collects the indices from intStartIndex to the end whose flag is Appended or
                    ' Modified. For example, with flags [Registered, Appended, Deleted, Modified]
                    ' and a start of 0, listDestAuthNo becomes {1, 3} and AuthEditCount becomes 2.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            ' The empty Case makes Deleted entries skip collection. Registered and
                            ' any other unlisted flag also fall through without a match.
                            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted
                            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Resizes the array to AuthEditCount + 1 elements while keeping
                                ' the indices already stored, so the new slot can take i.
                                ReDim Preserve listDestAuthNo(AuthEditCount)
                                listDestAuthNo(AuthEditCount) = i
                                AuthEditCount += 1
                        End Select
                    Next
                End With

                ' 変換元のコレクションをループ
                If AuthEditCount > 0 Then

                    Dim item As DataObjectV66s.Device.UserAuth.CUserInfo
                    ' Source items flagged Deleted match no Case and are passed over.
                    For Each item In sourceList
                        Select Case item.EditFlag
                            Case DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV66s.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' Pairing is by position: the n-th source item flagged Add, Edit
                                ' or None updates the n-th collected index. Source items flagged
                                ' Delete use no slot. Once every collected index is filled, the
                                ' remaining matching source items are not moved.
                                If listIndex >= AuthEditCount Then Exit For
                                ' Because dest is not Nothing, ConvertItem writes into the
                                ' existing destination object and returns that same object, so the
                                ' return value can be ignored. Continuing the example above with
                                ' source flags [Deleted, Appended, Registered, Modified]:
                                ' source(1) goes to dest(1), source(2) goes to dest(3), and
                                ' source(3) hits the Exit For. The function returns 2.
                                ConvertItem(item, destList(listDestAuthNo(listIndex)), oAppOption, IsMonochrome)
                                listIndex += 1
                        End Select
                    Next
                End If
            End If

            ' Returns 0 when intStartIndex is at or past destList.Count, or when no Appended or
            ' Modified entry is found.
            Return listIndex

        End Function

        ''' <summary>
        ''' CUserInfo の新しいインスタンスを生成します
        ''' </summary>
        ''' <param name="source">変換元のオブジェクト</param>
        ''' <param name="dest">変換先のオブジェクト</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <param name="IsMonochrome">モノクロ機フラグ</param>
        ''' <returns>CUserInfo のインスタンス</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV66s.Device.UserAuth.CUserInfo, _
                                           ByVal dest As DataObjectV72.Device.UserAuth.CUserInfo, _
                                           ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption, _
                                           ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.CUserInfo

            ' A Nothing source returns Nothing even when a dest was supplied. That dest is then
            ' left untouched.
            If source Is Nothing Then
                Return Nothing
            Else
                If dest Is Nothing Then
                    dest = New DataObjectV72.Device.UserAuth.CUserInfo
                End If
            End If

            With dest
                ' AuthUserSetting is always replaced by a new object, because Nothing is passed as
                ' dest. Any setting already on dest is discarded, which matters in the
                ' MoveCollection path. This must run before the card-data and reference-licence
                ' steps below, which write into the new object.
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

                '追加認証情報設定
                If source.UserAuthData IsNot Nothing Then
                    ' Writes into the UserAuthData object already held by dest; nothing is created
                    ' here. For any method other than "CardAuth", dest keeps its previous
                    ' authentication data.
                    With .UserAuthData
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType

                            '認証IDをコピー
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                '機器ユーザーカウンタ設定
                If source.AuthCounter IsNot Nothing Then
                    ' When the source has counters, dest gets a brand-new counter object. When it
                    ' has none, the AuthCounter already on dest is kept as is.
                    .AuthCounter = New DataObjectV72.Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim i As Integer = 0

                        ' Each counter list is rebuilt from empty, and every element is converted
                        ' into a new object. Each source list must be non-Nothing, because its
                        ' Count is read directly.
                        .TotalCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                        Next

                        .CopyCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                        Next

                        .PrintCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                        Next

                        .ScanFaxCounterList = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounterCollection
                        For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                        Next

                        .TotalSizeCounterList = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounterCollection
                        For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                        Next

                    End With
                End If

                ' Reference-level values go into the ReferLicence of the AuthUserSetting created
                ' above, not into any earlier one.
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With

                With .AuthUserSetting.ReferLicence.ReferGroupSetting

                    Dim i As Integer
                    Dim referGroupObject As DataObjectV72.Device.UserAuth.Parameter.CUserReferLicenceGroup

                    ' Adds twenty groups numbered "1" through "20" to the new setting's group
                    ' list. Only the numbers are set, and no group data is taken from the source.
                    For i = 1 To 20
                        referGroupObject = New DataObjectV72.Device.UserAuth.Parameter.CUserReferLicenceGroup
                        referGroupObject.ReferGroupNo = i.ToString
                        .ReferGroupList.Add(referGroupObject)
                    Next
                End With

                ' The V66s and V72 edit-flag enums are distinct types, so the value is translated
                ' through GetEditFlag rather than assigned directly.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            ' Returns the dest that was passed in when one was given, otherwise the record created
            ' above.
            Return dest

        End Function

        ''' <summary>
        ''' CAuthUserSetting の新しいインスタンスを生成します
        ''' </summary>
        ''' <param name="source">変換元のオブジェクト</param>
        ''' <param name="dest">変換先のオブジェクト</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <param name="IsMonochrome">モノクロ機フラグ</param>
        ''' <returns>CAuthUserSetting のインスタンス</returns>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV66s.Device.UserAuth.Parameter.CAuthUserSetting, _
                                               ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting, _
                                               ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption, _
                                               ByVal IsMonochrome As Boolean) As DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting

            ' dest is ByRef, so a caller's Nothing variable also receives the new object.
            ' ConvertItem passes a literal Nothing, so it always gets a fresh setting. source and
            ' its nested objects are dereferenced without checks.
            If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.Parameter.CAuthUserSetting

            With dest
                .AuthNo = source.AuthNo
                .UserType = source.UserType
                .Address = source.Address
                .UserName = source.UserName
                ' Both the overwrite flag and the password are copied as they stand, with no
                ' transformation.
                .OverWritePassword = source.OverWritePassword
                .Password = source.Password
                .TargetTrackType = source.TargetTrackType
                .TrackID = source.TrackID
                .TrackName = source.TrackName
                .IconID = source.IconID
                .AccountStop = source.AccountStop
                ' TotalPrint carries only a limit and its switch. BwPrint and ColorPrint below
                ' also carry IsPrint.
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
                ' Only the IsSend value of the colour-send restriction is carried over.
                .ColorSend.IsSend = source.ColorSend.IsSend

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
                    .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                    .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload

                    ' On a colour machine the three values are copied unchanged. On a monochrome
                    ' machine, "BlackOnly" is rewritten to "All" and any other string passes
                    ' through, so a source EnablePrint2 of "BlackOnly" becomes "All".
                    If IsMonochrome = False Then
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                            .EnableCopy2 = "All"
                        Else
                            .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        End If
                        If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                            .EnablePrint2 = "All"
                        Else
                            .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        End If
                        If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                            .EnablePrintSend2 = "All"
                        Else
                            .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                        End If

                    End If

                    ' The scan and fax-send restrictions are copied unchanged whatever the
                    ' IsMonochrome flag.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

                End With
                ' Both pairs of fields, IsLimitOn/Limit and LimitOn/LimitValue, are copied
                ' verbatim, with no conversion between them.
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' CTypeCounter の新しいインスタンスを生成します
        ''' </summary>
        ''' <param name="source">変換元のオブジェクト</param>
        ''' <param name="dest">変換先のオブジェクト</param>
        ''' <returns>CTypeCounter のインスタンス</returns>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV66s.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV72.Device.UserAuth.Parameter.CTypeCounter

            ' An existing dest is overwritten in place and returned. ConvertItem always passes
            ' Nothing, so each counter-list element is a new object.
            If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.Parameter.CTypeCounter

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

        ''' <summary>
        ''' CSizeCounter の新しいインスタンスを生成します
        ''' </summary>
        ''' <param name="source">変換元のオブジェクト</param>
        ''' <param name="dest">変換先のオブジェクト</param>
        ''' <returns>CSizeCounter のインスタンス</returns>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV66s.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV72.Device.UserAuth.Parameter.CSizeCounter

            ' Same pattern as ConvertTypeCounter, but the count is keyed by SizeCode instead of
            ' CounterType.
            If dest Is Nothing Then dest = New DataObjectV72.Device.UserAuth.Parameter.CSizeCounter

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest

        End Function

    End Class
End Namespace
