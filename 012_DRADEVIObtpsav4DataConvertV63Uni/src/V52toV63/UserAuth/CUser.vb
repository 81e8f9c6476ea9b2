' Converts V52 authenticated-user records to V63. CreateCollection makes a new list, while
' MoveCollection refills chosen slots of an existing list. ConvertItem builds each user from
' ConvertAuthUserSetting, then adds card authentication data, usage counters via
' ConvertTypeCounter and ConvertSizeCounter, the refer-level setting and a fixed set of refer
' groups. IsMonochrome is passed down to ConvertAuthUserSetting, where "BlackOnly" colour modes
' are rewritten.
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V52toV63.UserAuth
''' <summary>
''' 認証ユーザクラス
''' </summary>
''' <remarks></remarks>
Public Class CUser
#Region "関数(Public)"
    ''' <summary>
    ''' コレクション作成
    ''' </summary>
    ''' <param name="sourceList">変換元CUserInfoCollection</param>
    ''' <param name="oAppOption"></param>
    ''' <returns>変換先CUserInfoCollection</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV52.Device.UserAuth.CUserInfoCollection, ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV63.Device.UserAuth.CUserInfoCollection
        ' Each user goes through ConvertItem with Nothing as dest, so entries are new objects; a
        ' Nothing source entry becomes a Nothing entry, which keeps positions aligned.
        Dim destList As New DataObjectV63.Device.UserAuth.CUserInfoCollection
        For Each Item As DataObjectV52.Device.UserAuth.CUserInfo In sourceList
            destList.Add(ConvertItem(Item, Nothing, oAppOption, IsMonochrome))
        Next

        Return destList
    End Function
    ''' <summary>
    ''' コレクション移動
    ''' </summary>
    ''' <param name="sourceList">変換元CUserInfoCollection</param>
    ''' <param name="destList">変換先CUserInfoCollection</param>
    ''' <param name="intStartIndex">変換先移動開始位置</param>
    ''' <returns>変換先コレクション処理件数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV52.Device.UserAuth.CUserInfoCollection, _
                                          ByRef destList As DataObjectV63.Device.UserAuth.CUserInfoCollection, _
                                          ByVal intStartIndex As Integer, _
                                          ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As Integer

        ' Number of source records converted so far; it is also the index into destIndex of the
        ' next slot to fill, and the return value.
        Dim intCnt As Integer
        Dim intWork As Integer  ' 保存先インデックス
        ' Destination indexes recorded in the first pass; Nothing until the first match, with
        ' intWork as its filled length.
        Dim destIndex() As Integer = Nothing

        intWork = 0
        intCnt = 0

        With destList
            ' An empty destList, or a start index past its end, skips both passes and returns 0.
            If intStartIndex <= .Count - 1 Then
                For intTrg1 As Integer = intStartIndex To .Count - 1
                    ' Destination slots are chosen by their V63 flag (Appended or Modified), while
                    ' source records qualify by their V52 flag (Appended, Modified or Registered),
                    ' and the two sides are paired by order. Example: slots at 3 and 5 flagged
                    ' Modified and Appended receive the first two qualifying source users, and a
                    ' third qualifying user is not converted.
                    Select Case .Item(intTrg1).EditFlag
                        Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended, _
                            DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified

                            ' コレクションにインデックスを保存する
                            ReDim Preserve destIndex(intWork)
                            destIndex(intWork) = intTrg1
                            intWork = intWork + 1
                    End Select
                Next intTrg1

                If intWork > 0 Then
                    For Each Item As DataObjectV52.Device.UserAuth.CUserInfo In sourceList
                        Select Case Item.EditFlag()
                            Case DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' Stops once every recorded slot has been filled.
                                If intCnt >= intWork Then Exit For
                                ' The slot object is passed as dest, so ConvertItem overwrites it
                                ' in place and its return value is not used.
                                ConvertItem(Item, .Item(destIndex(intCnt)), oAppOption, IsMonochrome)
                                intCnt = intCnt + 1
                        End Select
                    Next
                End If
            End If
        End With

        Return intCnt
    End Function
    ''' <summary>
    ''' 変換（単票）
    ''' </summary>
    ''' <param name="source">変換元CUserInfo</param>
    ''' <param name="dest">変換先CUserInfo</param>
    ''' <param name="oAppOption"></param>
    ''' <returns>変換先CUserInfo</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV52.Device.UserAuth.CUserInfo, _
                                       ByVal dest As DataObjectV63.Device.UserAuth.CUserInfo, _
                                       ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV63.Device.UserAuth.CUserInfo

        ' A Nothing source returns Nothing and leaves dest untouched. dest is ByVal, so when
        ' Nothing is passed the new object reaches the caller only through the return value.
        If source Is Nothing Then
            Return Nothing
        End If
        If dest Is Nothing Then
            dest = New DataObjectV63.Device.UserAuth.CUserInfo
        End If

        Dim aClassMine As DataObjectV63.Device.UserAuth.CUserInfo = dest
        ' AuthUserSetting is always replaced by a new object from ConvertAuthUserSetting, and this
        ' must come first because the card data and refer settings below write into that new
        ' object.
        aClassMine.AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

        If source.UserAuthData IsNot Nothing Then
            ' UserAuthData is not replaced; its fields are written into the object dest already
            ' holds.
            Dim aUserAuthData As DataObjectV63.Device.UserAuth.Parameter.CUserAuthData = aClassMine.UserAuthData()
            ' DeviceAuthMethod
            ' ProxyAuth、LocalAuth、ExternalServerAuth （以上未サポート）
            If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                aUserAuthData.DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod()
                aUserAuthData.AuthNo = source.UserAuthData.AuthNo
                aUserAuthData.AuthDataSize = source.UserAuthData.AuthDataSize()
                aUserAuthData.AuthData = source.UserAuthData.AuthData()
                aUserAuthData.CardType = source.UserAuthData.CardType()
                dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
            End If
            ' Only clears the local reference; the data stays attached to dest.
            aUserAuthData = Nothing
        End If

        If source.AuthCounter IsNot Nothing Then
            ' Replaced only when the source has a counter, so otherwise a reused dest keeps its
            ' previous counter; every list is created empty and then filled in source order.
            aClassMine.AuthCounter = New DataObjectV63.Device.UserAuth.Parameter.CAuthCounter()
            With aClassMine.AuthCounter
                .AuthNo = source.AuthCounter.AuthNo
                .UserType = source.AuthCounter.UserType

                Dim intCnt As Integer

                .TotalCounterList = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection
                For intCnt = 0 To source.AuthCounter.TotalCounterList.Count - 1
                    .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intCnt), Nothing))
                Next
                .CopyCounterList = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection
                For intCnt = 0 To source.AuthCounter.CopyCounterList.Count - 1
                    .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intCnt), Nothing))
                Next
                .PrintCounterList = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection
                For intCnt = 0 To source.AuthCounter.PrintCounterList.Count - 1
                    .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intCnt), Nothing))
                Next
                .ScanFaxCounterList = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounterCollection
                For intCnt = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                    .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intCnt), Nothing))
                Next
                .TotalSizeCounterList = New DataObjectV63.Device.UserAuth.Parameter.CSizeCounterCollection
                For intCnt = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                    .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intCnt), Nothing))
                Next
            End With
        End If

        ' 参照レベル
        With aClassMine.AuthUserSetting.ReferLicence.ReferLevelSetting
            ' Written into the settings object created by ConvertAuthUserSetting above, so these
            ' values come straight from the V52 refer-level setting.
            .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
            ' ※参照レベル追加対応
            .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
        End With

        ' 参照グループ
        With aClassMine.AuthUserSetting.ReferLicence.ReferGroupSetting
            Dim intCnt As Integer
            ' Twenty refer-group entries numbered "1" to "20" are appended regardless of the
            ' source, without removing anything first, and the source's refer groups are not read.
            ' Example: if the list starts empty, it ends with exactly 20 entries.
            For intCnt = 1 To 20
                Dim aReferGroupElement As New DataObjectV63.Device.UserAuth.Parameter.CUserReferLicenceGroup
                aReferGroupElement.ReferGroupNo = intCnt.ToString
                .ReferGroupList.Add(aReferGroupElement)
            Next
        End With

        ' Edit flag and counter-clear request are set last, the flag taken from GetEditFlag
        ' applied to the V52 value.
        aClassMine.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        aClassMine.IsExecuteCounterClear = source.IsExecuteCounterClear

        Return dest
    End Function
    ''' <summary>
    ''' 変換（認証ユーザ）
    ''' </summary>
    ''' <param name="source">変換元CAuthUserSetting</param>
    ''' <param name="dest">変換先CAuthUserSetting</param>
    ''' <param name="oAppOption"></param>
    ''' <returns>変換先CAuthUserSetting</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByRef dest As DataObjectV63.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                  ByVal oAppOption As CAppOption, ByVal IsMonochrome As Boolean) As DataObjectV63.Device.UserAuth.Parameter.CAuthUserSetting

        ' dest is ByRef, so when Nothing is passed a new settings object is created and handed
        ' back through both the argument and the return value. Fields are copied one to one, and
        ' the colour-mode rule touches only the Copy2, Print2 and PrintSend2 strings.
        If dest Is Nothing Then
            dest = New DataObjectV63.Device.UserAuth.Parameter.CAuthUserSetting
        End If

        With dest
            .AuthNo = source.AuthNo()
            .UserType = source.UserType()
            .Address = source.Address()
            .UserName = source.UserName()
            .OverWritePassword = source.OverWritePassword()
            .Password = source.Password()
            .TargetTrackType = source.TargetTrackType()
            .TrackID = source.TrackID()
            .TrackName = source.TrackName()
            .IconID = source.IconID()
            .AccountStop = source.AccountStop()
            ' Nested groups are written into the sub-objects dest already exposes, so they must be
            ' non-Nothing on both sides or the property access throws.
            With .TotalPrint
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn()
            End With
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn()
                .IsPrint = source.BwPrint.IsPrint()
                .Limit = source.BwPrint.Limit()
            End With
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn()
                .IsPrint = source.ColorPrint.IsPrint()
                .Limit = source.ColorPrint.Limit()
            End With
            With .ColorSend
                .IsSend = source.ColorSend.IsSend()
            End With
            With .FunctionLimit
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint()
                .IsEnableScan = source.FunctionLimit.IsEnableScan()
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend()
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy()
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend()
                .IsEnableBox = source.FunctionLimit.IsEnableBox()
                .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput()
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb()
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice() ' ｶｰﾄﾞ認証印刷
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint() ' ﾓﾊﾞｲﾙ印刷
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead() ' 外部メディア読込
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser() ' WebBrowser対応
                ' ※接続製品のWebブラウザ規格に準拠（Webブラウザ使用）
                If IsMonochrome = False Then
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2()
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2()
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2()
                Else
                    If source.FunctionLimit.EnableCopy2 = "BlackOnly" Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2()
                    End If
                    If source.FunctionLimit.EnablePrint2 = "BlackOnly" Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2()
                    End If
                    If source.FunctionLimit.EnablePrintSend2 = "BlackOnly" Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2()
                    End If
                End If
                ' Scan and fax-send strings are never rewritten.
                .EnableScan2 = source.FunctionLimit.EnableScan2()
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2()
            End With
            ' ファイル保存・読込制限（未サポート）
            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn()
                .Limit = source.BoxNumberLimit.Limit()
                .LimitOn = source.BoxNumberLimit.LimitOn()
                .LimitValue = source.BoxNumberLimit.LimitValue()
            End With
        End With

        Return dest
    End Function
    ''' <summary>
    ''' 変換（印刷、送信カウンタ）
    ''' </summary>
    ''' <param name="source">変換元CTypeCounter</param>
    ''' <param name="dest">変換先CTypeCounter</param>
    ''' <returns>変換先CTypeCounter</returns>
    ''' <remarks>変換処理実行時、呼び出し元にて変換先オブジェクトをNewしている</remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CTypeCounter, _
                                              ByRef dest As DataObjectV63.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV63.Device.UserAuth.Parameter.CTypeCounter
        ' When Nothing is passed, as ConvertItem does, a new counter is created and also assigned
        ' back through the ByRef argument.
        If dest Is Nothing Then
            dest = New DataObjectV63.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType()
            .Count = source.Count()
        End With

        Return dest
    End Function
    ''' <summary>
    ''' 変換（サイズ別カウンタ）
    ''' </summary>
    ''' <param name="source">変換元CSizeCounter</param>
    ''' <param name="dest">変換先CSizeCounter</param>
    ''' <returns>変換先CSizeCounter</returns>
    ''' <remarks>変換処理実行時、呼び出し元にて変換先オブジェクトをNewしている</remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV52.Device.UserAuth.Parameter.CSizeCounter, _
                                              ByRef dest As DataObjectV63.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV63.Device.UserAuth.Parameter.CSizeCounter
        ' Follows the same pattern for per-size counters: SizeCode and Count are copied, and a
        ' Nothing dest is replaced by a new object.
        If dest Is Nothing Then
            dest = New DataObjectV63.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode()
            .Count = source.Count()
        End With

        Return dest
    End Function
#End Region

End Class
End Namespace
