' Converts user-authentication records from V50 data objects into V612 ones. CreateCollection
' builds a new collection by converting every source entry. MoveCollection instead writes
' converted entries over existing destination rows flagged Deleted or Modified. Both paths go
' through ConvertItem, which calls ConvertAuthUserSetting for the user setting and
' ConvertTypeCounter and ConvertSizeCounter for the counters. IsMonochrome is passed down to
' change how colour-related function limits are mapped.
Imports SrcUserAuth = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth
Imports SrcParam = DRADEVIO.bt.psa.v4.DataObjectV50.Device.UserAuth.Parameter
Imports SrcCommon = DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports DestCommon = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.UserAuth.Parameter

Namespace V50toV612.UserAuth
''' <summary>
''' All members are Shared and keep no state of their own, so each call works only on its arguments.
''' </summary>
Public Class CUser

#Region "Method"
    ''' <summary>
    ''' Collectionを生成する
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <returns>変換後のCollection</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As SrcUserAuth.CUserInfoCollection, _
                         ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                         ByVal IsMonochrome As Boolean) As CUserInfoCollection

        ' Every source entry is converted whatever its edit flag, with Nothing as the target, so
        ' ConvertItem allocates a new CUserInfo each time; a Nothing entry yields Nothing, which
        ' is added as is, and an empty source gives an empty collection.
        Dim destCollection As New CUserInfoCollection
        For Each item As SrcUserAuth.CUserInfo In sourceList
            destCollection.Add(ConvertItem(item, Nothing, oAppOption, IsMonochrome))
        Next

        Return destCollection
    End Function

    ''' <summary>
    ''' Listの値を移行する
    ''' </summary>
    ''' <param name="sourceList">移行元List</param>
    ''' <param name="destList">移行先List</param>
    ''' <param name="intStartIndex">移行元Listの移行開始インデックス</param>
    ''' <returns>移行した件数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As SrcUserAuth.CUserInfoCollection, _
                        ByRef destList As CUserInfoCollection, _
                        ByVal intStartIndex As Integer, _
                        ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                        ByVal IsMonochrome As Boolean) As Integer

        Dim intIndex As Integer                           ' 汎用カウンタ
        Dim intDestIndex As Integer                       ' 書き込み対象カウンタ
        Dim intUpdateCount As Integer                     ' 更新件数
        ' Holds the indices of overwritable destination rows in ascending order, growing by one
        ' slot per match; it stays Nothing when no row matches.
        Dim intDestFlag As Integer()                      ' 更新可能な行インデックス

        intUpdateCount = 0

        ' 更新可能な行インデックスバッファの初期化
        intDestFlag = Nothing
        intDestIndex = 0

        With destList
            ' Nothing is moved, and 0 is returned, unless intStartIndex is at most .Count - 1.
            If intStartIndex <= .Count - 1 Then
                ' 編集フラグが"Delete"または"Modified"の行の行インデックスを
                ' intDestFlagに設定していく
                For intIndex = intStartIndex To .Count - 1
                    ' Only rows from intStartIndex onward are checked; for example, destination
                    ' flags [None, Modified, Deleted, None] with intStartIndex 1 give intDestFlag
                    ' = {1, 2} and intUpdateCount 2.
                    Select Case .Item(intIndex).EditFlag
                        Case DestCommon.CEnumDefine.EEditFlag.Deleted, DestCommon.CEnumDefine.EEditFlag.Modified
                            ' ReDim Preserve with upper bound intUpdateCount makes the array one
                            ' longer while keeping the indices already stored.
                            ReDim Preserve intDestFlag(intUpdateCount)
                            intDestFlag(intUpdateCount) = intIndex
                            intUpdateCount += 1
                        Case Else
                    End Select
                Next

                ' 更新データがある場合、1件ずつデータを移行する
                If intUpdateCount > 0 Then
                    ' Each Added, Modified or None source entry takes the next collected row;
                    ' other entries are skipped and use no row. Such entries beyond the rows
                    ' collected are not moved.
                    For Each item As SrcUserAuth.CUserInfo In sourceList
                        Select Case item.EditFlag
                            ' Entries with flags Appended, Modified or Registered are moved;
                            ' continuing the example, source flags [Appended, Deleted, Registered,
                            ' Modified] put the first entry into row 1, skip the Deleted one, put
                            ' the Registered one into row 2, and the last one finds no row left,
                            ' so 2 is returned.
                            Case SrcCommon.CEnumDefine.EEditFlag.Appended, SrcCommon.CEnumDefine.EEditFlag.Modified, SrcCommon.CEnumDefine.EEditFlag.Registered
                                If intDestIndex >= intUpdateCount Then Exit For
                                ' The existing row is passed as the target, so ConvertItem writes
                                ' into it in place and its return value is not needed; the row's
                                ' own EditFlag is replaced by the one mapped from the source
                                ' entry.
                                ConvertItem(item, .Item(intDestFlag(intDestIndex)), oAppOption, IsMonochrome)
                                intDestIndex += 1
                            Case Else
                                ' 処理なし
                        End Select
                    Next
                End If
            End If
        End With

        ' intDestIndex equals the number of rows overwritten, at most intUpdateCount, and stays 0
        ' when the start index is out of range or no row qualifies.
        Return intDestIndex
    End Function
#End Region

#Region "ConvertItem"
    ''' <summary>
    ''' アイテム変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換後</param>
    ''' <returns>変換後</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As SrcUserAuth.CUserInfo, _
                                       ByVal dest As CUserInfo, _
                                       ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                       ByVal IsMonochrome As Boolean) As CUserInfo

        ' Number of default reference groups added; they are numbered "1" through "20".
        Const CONSTLENREFERGROUP As Integer = 20
        Dim intLoop As Integer
        Dim intRefLoop As Integer
        Dim oReferGroup As CUserReferLicenceGroup

        ' A Nothing source returns Nothing and leaves any given dest untouched.
        If source Is Nothing Then
            Return Nothing
        End If
        If dest Is Nothing Then
            dest = New CUserInfo
        End If

        With dest
            ' Nothing is passed as the target, so dest always gets a newly built setting, and any
            ' setting left on a reused row is discarded; source.AuthUserSetting must be set
            ' because its members are read without a check.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption, IsMonochrome)

            If source.UserAuthData IsNot Nothing Then
                ' dest.UserAuthData is written into, not created here, so the code relies on it
                ' already existing; the card fields are copied only when the source method equals
                ' "CardAuth" exactly, and otherwise dest keeps its current values.
                With .UserAuthData
                    If source.UserAuthData.DeviceAuthMethod = "CardAuth" Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType

                        ' CardAuthData goes onto the setting just built above, so it survives only
                        ' because this step runs after the AuthUserSetting assignment.
                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            If source.AuthCounter IsNot Nothing Then
                ' A fresh counter object replaces any existing one; when the source counter is
                ' Nothing, dest keeps whatever counter it already had.
                .AuthCounter = New CAuthCounter
                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    ' Each of the five lists is rebuilt as a new collection and filled in source
                    ' order, so counts and order match the source; every source list must be
                    ' non-Nothing.
                    intLoop = 0
                    .TotalCounterList = New CTypeCounterCollection
                    For intLoop = 0 To source.AuthCounter.TotalCounterList.Count - 1
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(intLoop), Nothing))
                    Next

                    .CopyCounterList = New CTypeCounterCollection
                    For intLoop = 0 To source.AuthCounter.CopyCounterList.Count - 1
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(intLoop), Nothing))
                    Next

                    .PrintCounterList = New CTypeCounterCollection
                    For intLoop = 0 To source.AuthCounter.PrintCounterList.Count - 1
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(intLoop), Nothing))
                    Next

                    .ScanFaxCounterList = New CTypeCounterCollection
                    For intLoop = 0 To source.AuthCounter.ScanFaxCounterList.Count - 1
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(intLoop), Nothing))
                    Next

                    .TotalSizeCounterList = New CSizeCounterCollection
                    For intLoop = 0 To source.AuthCounter.TotalSizeCounterList.Count - 1
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(intLoop), Nothing))
                    Next
                End With
            End If
            ' リファレンスレベル＆グループのデフォルト値格納
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                ' Reference level settings are copied directly onto the newly built setting.
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With
            ' リファレンスグループのデフォルト値格納
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                ' The groups are appended, not merged; because the setting was replaced above,
                ' they go into a new setting's list, and no source groups are copied, only these
                ' numbered defaults.
                For intRefLoop = 1 To CONSTLENREFERGROUP
                    oReferGroup = New CUserReferLicenceGroup
                    oReferGroup.ReferGroupNo = intRefLoop.ToString()
                    .ReferGroupList.Add(oReferGroup)
                Next
            End With

            ' The V50 edit flag is mapped to the V612 enumeration through
            ' Common.CCommon.GetEditFlag.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear
        End With

        Return dest
    End Function

    ''' <summary>
    ''' 認証ユーザー設定変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換後</param>
    ''' <returns>変換後</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertAuthUserSetting(ByVal source As SrcParam.CAuthUserSetting, _
                                                  ByRef dest As CAuthUserSetting, _
                                                  ByVal oAppOption As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption.CAppOption, _
                                                  ByVal IsMonochrome As Boolean) As CAuthUserSetting

        ' dest is ByRef, so a newly created object is also handed back through the caller's
        ' variable; the rest is a field-by-field copy.
        If dest Is Nothing Then
            dest = New CAuthUserSetting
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
            ' SynchronizedTrack is derived from the copied TrackName: any non-empty name gives
            ' "On", while Nothing or "" gives "Off".
            If String.IsNullOrEmpty(.TrackName) = False Then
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
                .EnableAddressManualInput = source.FunctionLimit.EnableAddressManualInput
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                .IsEnableFileUpload = source.FunctionLimit.IsEnableFileUpload
                .IsEnableFileDownload = source.FunctionLimit.IsEnableFileDownload

                ' On a colour device, the three values are copied unchanged; when IsMonochrome is
                ' True, "BlackOnly" becomes "All" and any other value is copied, so EnableCopy2
                ' "BlackOnly" becomes "All".
                If (Not IsMonochrome) Then
                    .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                Else
                    If (source.FunctionLimit.EnableCopy2 = "BlackOnly") Then
                        .EnableCopy2 = "All"
                    Else
                        .EnableCopy2 = source.FunctionLimit.EnableCopy2
                    End If
                    If (source.FunctionLimit.EnablePrint2 = "BlackOnly") Then
                        .EnablePrint2 = "All"
                    Else
                        .EnablePrint2 = source.FunctionLimit.EnablePrint2
                    End If
                    If (source.FunctionLimit.EnablePrintSend2 = "BlackOnly") Then
                        .EnablePrintSend2 = "All"
                    Else
                        .EnablePrintSend2 = source.FunctionLimit.EnablePrintSend2
                    End If
                End If

                ' Scan and fax limits are copied unchanged whatever IsMonochrome is.
                .EnableScan2 = source.FunctionLimit.EnableScan2
                .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2
            End With

            ' These nested With blocks write into sub-objects, so each of them must exist on both
            ' dest and source.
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

            ' Both the IsLimitOn and Limit pair and the LimitOn and LimitValue pair are copied,
            ' with no check that they agree.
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
    ''' TypeCounter変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換後</param>
    ''' <returns>変換後</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertTypeCounter(ByVal source As SrcParam.CTypeCounter, _
                                              ByRef dest As CTypeCounter) As CTypeCounter

        ' Uses the same create-if-Nothing pattern through ByRef; only the counter type and count
        ' are carried over.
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
    ''' SizeCounter変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換後</param>
    ''' <returns>変換後</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertSizeCounter(ByVal source As SrcParam.CSizeCounter, _
                                              ByRef dest As CSizeCounter) As CSizeCounter

        ' Uses the same pattern as ConvertTypeCounter, carrying over only the size code and count.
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
