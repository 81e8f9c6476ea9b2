' Converts v55 user-authentication records into v74 user records, either into a new collection or
' by overwriting editable slots of an existing v74 collection. CreateCollection and MoveCollection
' both pass each source item to ConvertItem. ConvertItem fills the basic settings through
' ConvertAuthUserSetting, copies card authentication data, rebuilds the counter lists through
' ConvertTypeCounter and ConvertSizeCounter, and sets the refer-licence data and edit flag. The
' IsMonochrome flag is passed down to ConvertAuthUserSetting, where it decides whether "BlackOnly"
' function limits become "All". Every method is Shared, so no state is kept between calls.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V55toV74.Common.CCommon

Namespace V55toV74.UserAuth
    ''' <summary>User変換(v55toV74)</summary>
    ''' <remarks></remarks>
    Public Class CUser
        ''' <summary>User作成(v55toV74)</summary>
        ''' <param name="sourceList">変換元リスト(v55)</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <param name="IsMonochrome">白黒版装置かどうか(True:白黒システム/False:カラーシステム)</param>
        ''' <returns>User(v74)</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV55.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Device.UserAuth.CUserInfoCollection
            ' A fresh collection is built on every call, so the result never shares items with any
            ' earlier v74 data.
            Dim destList As New Device.UserAuth.CUserInfoCollection
            Dim source As DataObjectV55.Device.UserAuth.CUserInfo

            For Each source In sourceList
                ' Every source item is converted whatever its EditFlag, unlike MoveCollection,
                ' which skips Deleted items. Passing Nothing as dest makes ConvertItem create a
                ' new object. A Nothing item in sourceList adds Nothing to the result.
                destList.Add(ConvertItem(source, Nothing, oAppOption, IsMonochrome))
            Next
            Return destList
        End Function
        ''' <summary>User変換(v55toV74)</summary>
        ''' <param name="sourceList">変換元リスト(v55)</param>
        ''' <param name="destList">変換先リスト(v74)</param>
        ''' <param name="intStartIndex">変換先リストの編集開始位置</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <param name="IsMonochrome">白黒版装置かどうか(True:白黒システム/False:カラーシステム)</param>
        ''' <returns>変換元データ数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV55.Device.UserAuth.CUserInfoCollection, ByRef destList As Device.UserAuth.CUserInfoCollection, ByVal intStartIndex As Integer, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Integer
            Dim source As DataObjectV55.Device.UserAuth.CUserInfo
            Dim intIndex As Integer
            ' Holds, in ascending order, the destination indexes at or after intStartIndex whose
            ' EditFlag is Appended or Modified; intSetCount is its length, and the array stays
            ' Nothing while no slot qualifies.
            Dim intArray() As Integer = Nothing
            Dim intSetCount As Integer = 0
            Dim intDataCount As Integer = 0
            '変換先で編集可能なインデックス一覧を作成する
            With destList
                ' Nothing is written and 0 is returned when intStartIndex is past the last index.
                If intStartIndex <= (.Count - 1) Then
                    For intIndex = intStartIndex To .Count - 1
                        'With条件内と同一でIfを外す(都度、判定しない)
                        Select Case .Item(intIndex).EditFlag
                            Case Device.Common.CEnumDefine.EEditFlag.Appended, Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The array grows by one element per match. For example, with
                                ' flags Appended, Registered, Modified, Deleted at indexes 1 to 4
                                ' and intStartIndex 1, intArray becomes {1, 3} and intSetCount is
                                ' 2.
                                ReDim Preserve intArray(intSetCount)
                                intArray(intSetCount) = intIndex
                                intSetCount += 1
                            Case Else
                        End Select
                    Next
                    ' When no slot is editable the source loop is skipped and 0 is returned.
                    If intSetCount > 0 Then
                        '変換元のデータの中から変換可能なものに対して処理を行う
                        For Each source In sourceList
                            ' Registered, Appended and Modified sources each take the next free
                            ' slot. Deleted and any other flag are passed over without using a
                            ' slot, so slots are filled in source order by the surviving records
                            ' only.
                            Select Case source.EditFlag
                                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Conversion stops once every editable slot is used. With 3
                                    ' convertible sources and intArray {1, 3}, the first two go to
                                    ' indexes 1 and 3, and the third is dropped.
                                    If intDataCount >= intSetCount Then Exit For
                                    ' The existing v74 item is passed as dest, so ConvertItem
                                    ' fills that object in place and the returned reference is not
                                    ' needed.
                                    ConvertItem(source, .Item(intArray(intDataCount)), oAppOption, IsMonochrome)
                                    intDataCount += 1
                                Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted
                                Case Else
                            End Select
                        Next
                    End If
                End If

            End With

            ' This counts the sources actually written, which can be smaller than sourceList when
            ' slots run out or items are Deleted.
            Return intDataCount
        End Function
        ''' <summary>User変換(v55toV74)</summary>
        ''' <param name="source">変換元情報(v55)</param>
        ''' <param name="dest">変換先情報(v74)</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <param name="IsMonochrome">白黒版装置かどうか(True:白黒システム/False:カラーシステム)</param>
        ''' <returns>変換先情報(v74)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.UserAuth.CUserInfo, ByVal dest As Device.UserAuth.CUserInfo, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Device.UserAuth.CUserInfo
            '存在チェック
            If source Is Nothing Then
                ' A missing source produces Nothing and leaves any passed dest untouched.
                Return Nothing
            End If
            '生成
            If dest Is Nothing Then
                ' A dest is created only when none is given. Otherwise the caller's object is
                ' updated and the same reference is returned.
                dest = New Device.UserAuth.CUserInfo
            End If

            With dest
                '基本情報
                .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

                '認証データ
                If source.UserAuthData IsNot Nothing Then
                    ' The existing UserAuthData object of dest is written into, not replaced.
                    With .UserAuthData
                        ' Only the "CardAuth" method is copied. For any other method, dest keeps
                        ' whatever UserAuthData it already had.
                        If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                            .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                            .AuthNo = source.UserAuthData.AuthNo
                            .AuthDataSize = source.UserAuthData.AuthDataSize
                            .AuthData = source.UserAuthData.AuthData
                            .CardType = source.UserAuthData.CardType
                            dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                        End If
                    End With
                End If

                '認証情報
                If source.AuthCounter IsNot Nothing Then
                    ' The counter block is rebuilt as a new object. When the source has no
                    ' counters, the dest's existing AuthCounter is left as it was.
                    .AuthCounter = New Device.UserAuth.Parameter.CAuthCounter
                    With .AuthCounter
                        .AuthNo = source.AuthCounter.AuthNo
                        .UserType = source.AuthCounter.UserType

                        Dim intIndex As Integer = 0

                        ' Each counter list starts empty and is filled in source order, so the v74
                        ' list has exactly the same entries and count as the v55 list.
                        .TotalCounterList = New Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.AuthCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList.Item(intIndex), Nothing))
                        Next

                        .CopyCounterList = New Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.AuthCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList.Item(intIndex), Nothing))
                        Next

                        .PrintCounterList = New Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.AuthCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList.Item(intIndex), Nothing))
                        Next

                        .ScanFaxCounterList = New Device.UserAuth.Parameter.CTypeCounterCollection
                        For intIndex = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList.Item(intIndex), Nothing))
                        Next

                        ' Size counters use a separate collection type and are converted by
                        ' ConvertSizeCounter instead of ConvertTypeCounter.
                        .TotalSizeCounterList = New Device.UserAuth.Parameter.CSizeCounterCollection
                        For intIndex = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList.Item(intIndex), Nothing))
                        Next

                    End With

                End If

                'リファーレベル設定 (AuthUserSettingに値が入らないここで行う)
                With .AuthUserSetting.ReferLicence.ReferLevelSetting
                    .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                    .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
                End With
                'リファーグループ設定 (AuthUserSettingに値が入らないここで行う)
                With .AuthUserSetting.ReferLicence.ReferGroupSetting
                    Dim noti As Integer
                    Dim ref As Device.UserAuth.Parameter.CUserReferLicenceGroup
                    For noti = 1 To 20
                        ref = New Device.UserAuth.Parameter.CUserReferLicenceGroup
                        ref.ReferGroupNo = noti.ToString
                        .ReferGroupList.Add(ref)
                    Next
                End With

                '制御
                .EditFlag = GetEditFlag(source.EditFlag)
                ' Copied as is, so a pending counter clear carries over to the v74 record.
                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest
        End Function
        ''' <summary>User-AuthUser変換(v55toV74)</summary>
        ''' <param name="source">変換元情報(v55)</param>
        ''' <param name="dest">変換先情報(v74)</param>
        ''' <param name="oAppOption">アプリケーションオプション</param>
        ''' <param name="IsMonochrome">白黒版装置かどうか(True:白黒システム/False:カラーシステム)</param>
        ''' <returns>変換先情報(v74)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CAuthUserSetting, ByRef dest As Device.UserAuth.Parameter.CAuthUserSetting, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Device.UserAuth.Parameter.CAuthUserSetting
            '生成
            If dest Is Nothing Then
                ' dest is ByRef, so a newly created object reaches the caller both through the
                ' argument and through the return value. ConvertItem always passes Nothing here.
                dest = New Device.UserAuth.Parameter.CAuthUserSetting
            End If

            With dest
                '基本属性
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

                'トータルプリント制御
                With .TotalPrint
                    ' Total print copies only the limit and its switch; unlike the black-and-white
                    ' and color groups, it has no IsPrint flag to copy.
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                '白黒プリント制御
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                'カラープリント制御
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                'カラー送信制御
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                '機能制限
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
                    ' IsMonochrome affects only these three function-limit values; everything else
                    ' in this method is copied the same way for both system types.
                    If Not IsMonochrome Then
                        '白黒以外のシステムの場合変換しない
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    Else
                        '黒のみをALLに強制設定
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
                    ' Scan and fax send limits are copied unchanged whatever the system type.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
                End With

                'BOXの数の制限
                With .BoxNumberLimit
                    ' Both pairs, IsLimitOn/Limit and LimitOn/LimitValue, are copied separately;
                    ' neither pair is derived from the other.
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

            End With

            Return dest
        End Function
        ''' <summary>Typeカウンタ変換(v55toV74)</summary>
        ''' <param name="source">変換元情報(v55)</param>
        ''' <param name="dest">変換先情報(v74)</param>
        ''' <returns>変換先情報(v74)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As Device.UserAuth.Parameter.CTypeCounter) As Device.UserAuth.Parameter.CTypeCounter
            '生成
            If dest Is Nothing Then
                ' ConvertItem always passes Nothing, so each type counter becomes a new object
                ' holding the source's CounterType and Count.
                dest = New Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest
        End Function
        ''' <summary>Sizeカウンタ変換(v55toV74)</summary>
        ''' <param name="source">変換元情報(v55)</param>
        ''' <param name="dest">変換先情報(v74)</param>
        ''' <returns>変換先情報(v74)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV55.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As Device.UserAuth.Parameter.CSizeCounter) As Device.UserAuth.Parameter.CSizeCounter
            '生成
            If dest Is Nothing Then
                ' This works like ConvertTypeCounter, but carries SizeCode instead of CounterType,
                ' and a new object is created whenever dest is Nothing.
                dest = New Device.UserAuth.Parameter.CSizeCounter
            End If

            With dest
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With

            Return dest
        End Function
    End Class
End Namespace
