' Converts V71 user-authentication records into V61 ones, either as a new collection
' (CreateCollection) or by overwriting chosen existing items (MoveCollection), and both go through
' ConvertItem. ConvertItem rebuilds the user setting with ConvertAuthUserSetting. It copies card
' authentication data only for card-authenticated users and rebuilds the counter lists with
' ConvertTypeCounter and ConvertSizeCounter. It also fills the refer level and adds twenty
' numbered refer groups. The print-related function limits go through
' CCommon.ConvertFunctionLimitV71toV61forPrint with the application option, the edit flag goes
' through CCommon.GetEditFlag, and the rest is copied field by field. All methods are Shared and
' keep no state between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V71toV61.Common
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption

Namespace V71toV61.UserAuth
''' <summary>
''' CUser
''' </summary>
Public Class CUser
    ''' <summary>データの変換を行います。</summary>
    ''' <param name="sourceList">変換元データ</param>
    ''' <param name="oAppOption">アプリケーション動作制御オプション情報</param>
    ''' <returns>変換後データ</returns>
    ''' <remarks>class CUserInfoCollection</remarks>
    Public Overloads Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfoCollection, _
                                                      ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CUserInfoCollection
        ' One converted item is added per source item, in source order. ConvertItem gets Nothing
        ' as dest, so each V61 item is new, and a Nothing source item adds Nothing.
        Dim destCollection As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CUserInfoCollection = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CUserInfoCollection
        Dim sourceObject As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfo

        For Each sourceObject In sourceList
            destCollection.Add(ConvertItem(sourceObject, Nothing, oAppOption))
        Next

        Return destCollection
    End Function

    ''' <summary>データの移送・変換を行います。</summary>
    ''' <param name="sourceList">移送元データ</param>
    ''' <param name="destList">移送先データ</param>
    ''' <param name="intStartIndex">移送先データの移送開始インデックス番号</param>
    ''' <param name="oAppOption">アプリケーション動作制御オプション情報</param>
    ''' <returns>移送した件数</returns>
    ''' <remarks>class CUserInfoCollection</remarks>
    Public Overloads Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfoCollection, _
                                                    ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CUserInfoCollection, _
                                                    ByVal intStartIndex As Integer, _
                                                    ByVal oAppOption As CAppOption) As Integer
        Dim i As Integer
        ' Holds the destination indices flagged Appended or Modified and grows through ReDim
        ' Preserve. It stays Nothing when none are found, hence the intEditCnt > 0 guard.
        Dim intEditIdx() As Integer = Nothing
        Dim intEditCnt As Integer = 0
        ' Counts the destination items overwritten so far. It is also the next position in
        ' intEditIdx and the value returned.
        Dim intExeCnt As Integer = 0

        With destList
            ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
            If intStartIndex < .Count Then
                ' Example: with intStartIndex 2 and destination flags Registered, Modified,
                ' Appended, Modified at indices 2 to 5, the collected indices are 3, 4 and 5.
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve intEditIdx(intEditCnt)
                            intEditIdx(intEditCnt) = i
                            intEditCnt = intEditCnt + 1
                    End Select
                Next

                ' Pairing is by position. The nth Added, Edited or Deleted source item overwrites
                ' the destination item at the nth collected index. Such source items beyond the
                ' collected indices are not written.
                If intEditCnt > 0 Then
                    ' Continuing the example, take source flags Appended, Registered, Modified,
                    ' Deleted, Appended. The first source item goes to index 3, the third to index
                    ' 4 and the fourth to index 5. The fifth reaches the Exit For, and 3 is
                    ' returned.
                    For Each sourceObject As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfo In sourceList
                        Select Case sourceObject.EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted
                                If intExeCnt >= intEditCnt Then Exit For
                                ' The result is ignored because the existing item is passed as
                                ' dest and filled in place. destList is ByRef but is never
                                ' replaced or resized.
                                ConvertItem(sourceObject, .Item(intEditIdx(intExeCnt)), oAppOption)
                                intExeCnt = intExeCnt + 1
                        End Select
                    Next
                End If
            End If
        End With

        Return intExeCnt
    End Function

    ''' <summary>データの変換を行います。</summary>
    ''' <param name="source">変換元データ</param>
    ''' <param name="dest">変換先データ</param>
    ''' <param name="oAppOption">アプリケーション動作制御オプション情報</param>
    ''' <returns>変換後データ</returns>
    ''' <remarks>class CUserInfo</remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.CUserInfo, _
                                                 ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CUserInfo, _
                                                 ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CUserInfo
        ' A Nothing source returns Nothing without touching dest. Otherwise the method fills dest,
        ' or a new V61 user when dest is Nothing, and returns it.
        If source Is Nothing Then
            Return Nothing
        End If

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.CUserInfo
        End If

        With dest
            ' AuthUserSetting is always replaced by a newly built setting. The card data and refer
            ' licence written below go into this new object, not into one dest held before.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)
            If source.UserAuthData IsNot Nothing Then
                With .UserAuthData
                    ' Card data is copied only when the method is exactly "CardAuth". For any
                    ' other method, dest.UserAuthData is left as it was. The values are written
                    ' into the UserAuthData object dest already holds, not into a new one.
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType
                        ' The card data lives in AuthUserSetting, so it is taken from
                        ' source.AuthUserSetting rather than from UserAuthData.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            Dim intIndex As Integer
            ' The counter is replaced only when the source has one; otherwise a reused dest keeps
            ' its existing AuthCounter.
            If source.AuthCounter IsNot Nothing Then
                .AuthCounter = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    Dim i As Integer = 0
                    ' Each of the five lists is rebuilt as a new collection with one converted
                    ' entry per source entry, in order. An empty source list gives an empty list.
                    .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                    Next

                    .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                    Next

                    .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                    Next

                    .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounterCollection
                    For i = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CSizeCounterCollection
                    For i = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                    Next
                End With
            End If

            ' ConvertAuthUserSetting does not copy the refer licence, so the refer level of the
            ' setting just built is filled here from the source.
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                Dim objReferGroup As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CUserReferLicenceGroup
                ' Adds groups numbered "1" to "20", stored as strings and carrying only the
                ' number; nothing from the source's group setting is read. AuthUserSetting is
                ' built anew on every call, so repeated calls on the same dest do not pile up
                ' groups from earlier calls.
                For intIndex = 1 To 20
                    objReferGroup = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CUserReferLicenceGroup
                    objReferGroup.ReferGroupNo = intIndex.ToString
                    .ReferGroupList.Add(objReferGroup)
                Next
            End With

            ' V71 and V61 define separate EEditFlag enums, so the flag is mapped through CCommon
            ' rather than assigned directly.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function
    ''' <summary>データの変換を行います。</summary>
    ''' <param name="source">変換元データ</param>
    ''' <param name="dest">変換先データ</param>
    ''' <param name="oAppOption">アプリケーション動作制御オプション情報</param>
    ''' <returns>変換後データ</returns>
    ''' <remarks>class CAuthUserSetting</remarks>
    Public Overloads Shared Function ConvertAuthUserSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CAuthUserSetting, _
                                                            ByVal oAppOption As CAppOption) As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CAuthUserSetting
        ' Copies a V71 user setting into dest, creating a new V61 setting when dest is Nothing,
        ' and returns it. source must not be Nothing. Nested parts such as TotalPrint,
        ' FunctionLimit and BoxNumberLimit are filled in the objects dest already holds, not
        ' created here. Card data and the refer licence are left to ConvertItem.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CAuthUserSetting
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
            .AccountStop = source.AccountStop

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
                ' Only these three print-related limits go through CCommon with the application
                ' option. Scan and fax-send below are copied unchanged. No monochrome flag takes
                ' part here.
                .EnableCopy2 = CCommon.ConvertFunctionLimitV71toV61forPrint(source.FunctionLimit.EnableCopy2, oAppOption)
                .EnablePrint2 = CCommon.ConvertFunctionLimitV71toV61forPrint(source.FunctionLimit.EnablePrint2, oAppOption)
                .EnablePrintSend2 = CCommon.ConvertFunctionLimitV71toV61forPrint(source.FunctionLimit.EnablePrintSend2, oAppOption)
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With

            With .BoxNumberLimit
                .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                .Limit = source.BoxNumberLimit.Limit
                .LimitOn = source.BoxNumberLimit.LimitOn
                .LimitValue = source.BoxNumberLimit.LimitValue
            End With
        End With

        Return dest
    End Function

    ''' <summary>データの変換を行います。</summary>
    ''' <param name="source">変換元データ</param>
    ''' <param name="dest">変換先データ</param>
    ''' <returns>変換後データ</returns>
    ''' <remarks>class CTypeCounter</remarks>
    Public Overloads Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CTypeCounter, _
                                                        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounter
        ' Copies CounterType and Count into dest, creating a new V61 counter when dest is Nothing.
        ' ConvertItem always passes Nothing, so each list entry is a separate object.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CTypeCounter
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function


    ''' <summary>データの変換を行います。</summary>
    ''' <param name="source">変換元データ</param>
    ''' <param name="dest">変換先データ</param>
    ''' <returns>変換後データ</returns>
    ''' <remarks>class CSizeCounter</remarks>
    Public Overloads Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth.Parameter.CSizeCounter, _
                                                        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CSizeCounter
        ' Copies SizeCode and Count into dest, creating a new V61 size counter when dest is
        ' Nothing, and returns it. source must not be Nothing.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.UserAuth.Parameter.CSizeCounter
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function
End Class
End Namespace
