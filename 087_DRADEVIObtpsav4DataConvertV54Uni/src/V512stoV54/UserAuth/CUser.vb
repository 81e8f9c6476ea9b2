' Converts V512s user-authentication records into V54 records, either as a new collection
' (CreateCollection) or by overwriting flagged slots of an existing V54 collection in place
' (MoveCollection). Both routes go through ConvertItem. ConvertItem first calls
' ConvertAuthUserSetting to build a fresh setting block, which also derives the combined print,
' send, scan, copy and fax modes from the function-limit and colour flags. It then writes card
' data into that block, rebuilds the usage counters through ConvertTypeCounter and
' ConvertSizeCounter, adds twenty numbered reference groups and maps the edit flag. Because later
' steps write into the block ConvertAuthUserSetting returns, that call has to come first.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v2

Namespace V512stoV54.UserAuth
''' <summary>
''' Stateless; every member is Shared, so calls can be made without an instance and share no data
''' between them.
''' </summary>
Public Class CUser
    ''' <summary>
    ''' Each source item becomes a new V54 record, because ConvertItem receives Nothing as the
    ''' destination. Source order is kept. A Nothing entry in sourceList adds Nothing to destList,
    ''' since ConvertItem returns Nothing for it.
    ''' </summary>
    Public Shared Function CreateCollection( _
                            ByVal sourceList As DataObjectV512s.Device.UserAuth.CUserInfoCollection, _
                            ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption _
                            ) As DataObjectV54.Device.UserAuth.CUserInfoCollection

        Dim destList As New DataObjectV54.Device.UserAuth.CUserInfoCollection()

        For Each Source As DataObjectV512s.Device.UserAuth.CUserInfo In sourceList
            destList.Add(ConvertItem(Source, Nothing, oAppOption))
        Next

        Return destList
    End Function

    ''' <summary>
    ''' Overwrites existing destList entries in place instead of adding new ones, and returns how
    ''' many entries were written. destList itself is never reassigned.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV512s.Device.UserAuth.CUserInfoCollection, _
                            ByRef destList As DataObjectV54.Device.UserAuth.CUserInfoCollection, _
                            ByVal intStartIndex As Integer, _
                            ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As Integer

        Dim i As Integer = 0
        Dim ModifyCount As Integer = 0
        ' DstIndexArray holds the indexes of destination slots that qualify for overwriting. It
        ' grows by one element per hit through ReDim Preserve, and LastIndex is its current
        ' length.
        Dim DstIndexArray() As Integer = Nothing
        Dim LastIndex As Integer = 0

        With destList

            ' Only entries from intStartIndex onward are matched. The check includes Count - 1,
            ' so a start at the last index scans that index. Example: Count = 5 and start 3 scans
            ' indices 3 and 4, start 4 scans index 4, and start 5 scans none and 0 is returned.
            If intStartIndex <= (.Count - 1) Then
                For i = intStartIndex To (.Count - 1)
                    ' Only slots flagged Modified or Deleted are collected; slots with any other
                    ' flag keep their contents.
                    If .Item(i).EditFlag = DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified OrElse _
                            .Item(i).EditFlag = DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                        ReDim Preserve DstIndexArray(LastIndex)
                        DstIndexArray(LastIndex) = i
                        LastIndex += 1
                    End If
                Next

                ' When no slot qualified, DstIndexArray is still Nothing, so the source pass is
                ' skipped and 0 is returned.
                If LastIndex > 0 Then
                    For Each Source As DataObjectV512s.Device.UserAuth.CUserInfo In sourceList
                        Select Case Source.EditFlag
                            ' Source items flagged Modified, Appended or Deleted are paired with
                            ' the collected slots purely by order. Example: slots 2 and 4
                            ' collected and three qualifying sources; the first source overwrites
                            ' slot 2, the second overwrites slot 4, and the third hits the guard
                            ' and ends the loop.
                            Case DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Deleted
                                If ModifyCount >= LastIndex Then Exit For
                                ' The existing object from destList is passed as dest, so
                                ' ConvertItem changes it in place and the entry keeps its
                                ' position; the return value is not needed.
                                ConvertItem(Source, .Item(DstIndexArray(ModifyCount)), oAppOption)
                                ModifyCount += 1
                        End Select
                    Next
                End If
            End If

        End With

        ' Never more than LastIndex; collected slots left over when the sources run out keep their
        ' old contents.
        Return ModifyCount
    End Function

    ''' <summary>
    ''' A Nothing source returns Nothing before dest is touched. Otherwise the given dest is filled
    ''' in, or a new one is created when dest is Nothing.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV512s.Device.UserAuth.CUserInfo, _
    ByVal dest As DataObjectV54.Device.UserAuth.CUserInfo, _
    ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption _
    ) As DataObjectV54.Device.UserAuth.CUserInfo
        If (source Is Nothing) Then
            Return Nothing
        End If

        If (dest Is Nothing) Then
            dest = New DataObjectV54.Device.UserAuth.CUserInfo()
        End If

        With dest
            ' Replaces dest's whole AuthUserSetting with a newly built object, so anything it held
            ' before is dropped. The card data and reference settings below are written into this
            ' new object.
            .AuthUserSetting = ConvertAuthUserSetting(source.AuthUserSetting, Nothing, oAppOption)

            ' The card fields are copied only when the source method is the literal "CardAuth".
            ' For any other method, dest's UserAuthData keeps whatever it already held.
            If Not (source.UserAuthData Is Nothing) Then
                With .UserAuthData
                    '管理区分がCardAuth
                    If (source.UserAuthData.DeviceAuthMethod = "CardAuth") Then
                        .DeviceAuthMethod = source.UserAuthData.DeviceAuthMethod
                        .AuthNo = source.UserAuthData.AuthNo
                        .AuthDataSize = source.UserAuthData.AuthDataSize
                        .AuthData = source.UserAuthData.AuthData
                        .CardType = source.UserAuthData.CardType

                        dest.AuthUserSetting.CardAuthData = source.AuthUserSetting.CardAuthData
                    End If
                End With
            End If

            If Not (source.AuthCounter Is Nothing) Then
                ' A new counter object is created, so counters already in dest are replaced, not
                ' merged.
                .AuthCounter = New DataObjectV54.Device.UserAuth.Parameter.CAuthCounter()

                With .AuthCounter
                    .AuthNo = source.AuthCounter.AuthNo
                    .UserType = source.AuthCounter.UserType

                    Dim i As Integer = 0
                    .TotalCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection()
                    ' Each list is copied entry by entry in the same order. Example: three source
                    ' total counters give three new V54 entries; an empty list runs 0 To -1 and
                    ' adds nothing.
                    For i = 0 To (source.AuthCounter.TotalCounterList.Count - 1)
                        .TotalCounterList.Add(ConvertTypeCounter(source.AuthCounter.TotalCounterList(i), Nothing))
                    Next

                    .CopyCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To (source.AuthCounter.CopyCounterList.Count - 1)
                        .CopyCounterList.Add(ConvertTypeCounter(source.AuthCounter.CopyCounterList(i), Nothing))
                    Next

                    .PrintCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To (source.AuthCounter.PrintCounterList.Count - 1)
                        .PrintCounterList.Add(ConvertTypeCounter(source.AuthCounter.PrintCounterList(i), Nothing))
                    Next

                    .ScanFaxCounterList = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To (source.AuthCounter.ScanFaxCounterList.Count - 1)
                        .ScanFaxCounterList.Add(ConvertTypeCounter(source.AuthCounter.ScanFaxCounterList(i), Nothing))
                    Next

                    .TotalSizeCounterList = New DataObjectV54.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For i = 0 To (source.AuthCounter.TotalSizeCounterList.Count - 1)
                        .TotalSizeCounterList.Add(ConvertSizeCounter(source.AuthCounter.TotalSizeCounterList(i), Nothing))
                    Next

                End With
            End If

            Dim ReferGroup As DataObjectV54.Device.UserAuth.Parameter.CUserReferLicenceGroup
            With .AuthUserSetting.ReferLicence.ReferLevelSetting
                .IsEnableReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.IsEnableReferLevel
                .ReferLevel = source.AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel
            End With
            With .AuthUserSetting.ReferLicence.ReferGroupSetting
                For i As Integer = 1 To 20
                    ReferGroup = New DataObjectV54.Device.UserAuth.Parameter.CUserReferLicenceGroup()
                    ReferGroup.ReferGroupNo = i.ToString() '採番
                    .ReferGroupList.Add(ReferGroup)
                Next
            End With

            ' Translates the V512s edit state into the V54 enum rather than copying the raw value.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            .IsExecuteCounterClear = source.IsExecuteCounterClear

            Return dest
        End With
    End Function

    ''' <summary>
    ''' 認証情報の変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <param name="oAppOption">アプリケーションオプション</param>
    ''' <returns>変換された変換先オブジェクト</returns>
    Public Shared Function ConvertAuthUserSetting(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CAuthUserSetting _
     , ByRef dest As DataObjectV54.Device.UserAuth.Parameter.CAuthUserSetting _
     , ByVal oAppOption As Plugin.InterfaceDefine.AppOption.CAppOption) As DataObjectV54.Device.UserAuth.Parameter.CAuthUserSetting

        ' A given dest is reused and returned. ConvertItem passes Nothing and uses the return
        ' value.
        If (dest Is Nothing) Then
            dest = New DataObjectV54.Device.UserAuth.Parameter.CAuthUserSetting()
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

            ' Derived rather than copied. A TrackName with text gives "On"; a Nothing or empty
            ' TrackName gives "Off".
            If Not String.IsNullOrEmpty(.TrackName) Then
                .SynchronizedTrack = "On"
            Else
                .SynchronizedTrack = "Off"
            End If

            '機能利用可能変換対応
            With .FunctionLimit
                ' The individual permissions are copied one for one; the combined mode strings
                ' below are then derived from them.
                .IsEnablePrint = source.FunctionLimit.IsEnablePrint
                .IsEnableScan = source.FunctionLimit.IsEnableScan
                .IsEnablePrintSend = source.FunctionLimit.IsEnablePrintSend
                .IsEnableCopy = source.FunctionLimit.IsEnableCopy
                .IsEnableFaxSend = source.FunctionLimit.IsEnableFaxSend
                .IsEnableBox = source.FunctionLimit.IsEnableBox
                .IsEnableAddressManualInput = source.FunctionLimit.IsEnableAddressManualInput
                .IsEnableScanToUsb = source.FunctionLimit.IsEnableScanToUsb
                .IsEnableWebBrowser = source.FunctionLimit.IsEnableWebBrowser
                .IsEnableAuthDevice = source.FunctionLimit.IsEnableAuthDevice
                .IsEnableMobilePrint = source.FunctionLimit.IsEnableMobilePrint
                .IsEnableUsbRead = source.FunctionLimit.IsEnableUsbRead
                'print系
                If source.FunctionLimit.IsEnablePrint = True Then
                    ' Starts at "Off" and is raised by the colour flags. Example: print enabled,
                    ' ColorPrint.IsPrint False, BwPrint.IsPrint True gives "BlackOnly". If both
                    ' print flags are False it stays "Off" even though printing is enabled.
                    .EnablePrint2 = "Off"
                    If source.ColorPrint.IsPrint = True Then
                        .EnablePrint2 = "All"
                    ElseIf source.BwPrint.IsPrint = True Then
                        .EnablePrint2 = "BlackOnly"
                    End If
                Else
                    .EnablePrint2 = "Off"
                End If
                ' Uses the same print colour flags as EnablePrint2, so the two modes always match
                ' whenever both functions are enabled.
                If source.FunctionLimit.IsEnablePrintSend = True Then
                    .EnablePrintSend2 = "Off"
                    If source.ColorPrint.IsPrint = True Then
                        .EnablePrintSend2 = "All"
                    ElseIf source.BwPrint.IsPrint = True Then
                        .EnablePrintSend2 = "BlackOnly"
                    End If
                Else
                    .EnablePrintSend2 = "Off"
                End If
                'send系
                If source.FunctionLimit.IsEnableScan = True Then
                    ' Unlike print, an enabled scan never ends as "Off". It is "All" when colour
                    ' sending is allowed and "BlackOnly" otherwise.
                    If source.ColorSend.IsSend = True Then
                        .EnableScan2 = "All"
                    Else
                        .EnableScan2 = "BlackOnly"
                    End If
                Else
                    .EnableScan2 = "Off"
                End If
                'copy系
                If source.FunctionLimit.IsEnableCopy = True Then
                    ' Follows the same print colour rules as EnablePrint2, since copying is
                    ' limited by the print flags.
                    .EnableCopy2 = "Off"
                    If source.ColorPrint.IsPrint = True Then
                        .EnableCopy2 = "All"
                    ElseIf source.BwPrint.IsPrint = True Then
                        .EnableCopy2 = "BlackOnly"
                    End If
                Else
                    .EnableCopy2 = "Off"
                End If
                'fax系
                If source.FunctionLimit.IsEnableFaxSend = True Then
                    ' Same rule as scan: an enabled fax send is "All" with colour sending and
                    ' "BlackOnly" without it.
                    If source.ColorSend.IsSend = True Then
                        .EnableFaxSend2 = "All"
                    Else
                        .EnableFaxSend2 = "BlackOnly"
                    End If
                Else
                    .EnableFaxSend2 = "Off"
                End If

            End With
            'サマリー印刷枚数
            With .TotalPrint
                ' The derived modes above read these values from source, not dest, so copying them
                ' after the derivation changes nothing.
                .Limit = source.TotalPrint.Limit
                .IsLimitOn = source.TotalPrint.IsLimitOn
            End With
            'モノクロ印刷
            With .BwPrint
                .IsLimitOn = source.BwPrint.IsLimitOn
                .IsPrint = source.BwPrint.IsPrint
                .Limit = source.BwPrint.Limit
            End With
            'カラー印刷
            With .ColorPrint
                .IsLimitOn = source.ColorPrint.IsLimitOn
                .IsPrint = source.ColorPrint.IsPrint
                .Limit = source.ColorPrint.Limit
            End With
            'カラー送信
            With .ColorSend
                .IsSend = source.ColorSend.IsSend
            End With
            'BOX数制限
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
    ''' CTypeCounter変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換された変換先オブジェクト</returns>
    Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DataObjectV54.Device.UserAuth.Parameter.CTypeCounter) As _
    DataObjectV54.Device.UserAuth.Parameter.CTypeCounter

        ' A given dest is reused and returned; ConvertItem always passes Nothing, so each counter
        ' is a new object.
        If (dest Is Nothing) Then
            dest = New DataObjectV54.Device.UserAuth.Parameter.CTypeCounter()
        End If

        With dest
            .CounterType = source.CounterType
            .Count = source.Count
        End With

        Return dest
    End Function

    ''' <summary>
    ''' CSizeCounter変換
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換された変換先オブジェクト</returns>
    Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV512s.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DataObjectV54.Device.UserAuth.Parameter.CSizeCounter) As _
    DataObjectV54.Device.UserAuth.Parameter.CSizeCounter

        ' A given dest is reused and returned; ConvertItem always passes Nothing, so each size
        ' counter is a new object.
        If (dest Is Nothing) Then
            dest = New DataObjectV54.Device.UserAuth.Parameter.CSizeCounter()
        End If

        With dest
            .SizeCode = source.SizeCode
            .Count = source.Count
        End With

        Return dest
    End Function


End Class
End Namespace
