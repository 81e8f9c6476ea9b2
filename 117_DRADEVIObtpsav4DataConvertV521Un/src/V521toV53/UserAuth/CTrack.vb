Namespace V521toV53.UserAuth
    '**********************************************************************
    ' |機能名    : CTrack                                                |
    ' |機能概要  : トラック情報変換クラス                               |
    '**********************************************************************
    Public Class CTrack

#Region "トラック情報変換"

        '******************************************************
        ' 機能：トラック情報変換処理
        ' 戻値：変換後オブジェクト
        ' 機能説明：トラック情報変換処理
        '******************************************************
#Region "トラック情報変換処理:CreateCollection"

        ''' <summary>
        ''' Converts every source entry into a new collection of the same length and order.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfoCollection, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection

            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection()
            Dim item As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfo

            For Each item In sourceList
                destList.Add(ConvertItem(item, Nothing, IsMonochrome))
            Next

            Return destList
        End Function

#End Region


        '******************************************************
        ' 機能：トラック情報変換処理
        ' 戻値：変換件数
        ' 機能説明：トラック情報変換処理
        '******************************************************
#Region "トラック情報変換処理:MoveCollection"

        ''' <summary>
        ''' Copies source entries into existing slots of destList instead of appending. The free
        ''' slots are picked from intStartIndex onward, and the return value is the number of
        ''' entries copied, 0 when nothing qualifies.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfoCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfoCollection, ByVal intStartIndex As Integer, ByVal IsMonochrome As Boolean) As Integer

            Dim item As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfo
            Dim index As Integer
            Dim max As Integer

            Dim intIndex() As Integer = Nothing
            Dim intIndexCnt As Integer = 0
            Dim intSrcCnt As Integer = 0

            If intStartIndex <= destList.Count - 1 Then

                '// now
                For index = intStartIndex To destList.Count - 1
                    ' The empty UPDATABLE and DELETABLE cases fall through to record the slot;
                    ' every other flag skips it.
                    Select Case destList(index).EditFlag
                        Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                        Case Else
                            Continue For
                    End Select
                    ' The array grows by one per free slot and stays Nothing when none is found,
                    ' which is why the count is checked before use.
                    ReDim Preserve intIndex(intIndexCnt)
                    intIndex(intIndexCnt) = index
                    intIndexCnt = intIndexCnt + 1
                Next

                If intIndexCnt > 0 Then

                    '// now -> now
                    For Each item In sourceList
                        ' Only THROUGH, ADDABLE and UPDATABLE source entries are moved; others
                        ' neither take a slot nor count toward the result.
                        Select Case item.EditFlag
                            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered
                            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
                            Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select

                        ' Source entries fill the collected slots in list order. For example, if
                        ' slots 2..5 have flags UPDATABLE, other, DELETABLE, UPDATABLE and
                        ' intStartIndex is 2, three eligible entries land in 2, 4 and 5. A fourth
                        ' eligible entry is not written.
                        If intSrcCnt >= intIndexCnt Then Exit For
                        ConvertItem(item, destList(intIndex(intSrcCnt)), IsMonochrome)
                        intSrcCnt = intSrcCnt + 1
                    Next

                End If

            End If

            Return intSrcCnt

        End Function

#End Region


        '******************************************************
        ' 機能：トラック情報変換処理
        ' 戻値：変換後オブジェクト
        ' 機能説明：トラック情報変換処理
        '******************************************************
#Region "トラック情報変換処理:ConvertItem"

        ''' <summary>
        ''' Builds a new entry when dest is Nothing, otherwise overwrites dest in place. A Nothing
        ''' source returns Nothing, and CreateCollection then adds a Nothing element.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.CTrackInfo, ByVal dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo, ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo

            If source Is Nothing Then
                Return Nothing
            End If

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo()
            End If

            With dest

                ' TrackSetting is always rebuilt from a fresh object, so any setting already on
                ' dest is replaced rather than merged. source.TrackSetting must not be Nothing,
                ' because ConvertTrackSetting reads its members directly.
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochrome)

                ' When the source has no counter, dest keeps whatever TrackCounter it already had.
                If source.TrackCounter IsNot Nothing Then

                    Dim index As Integer

                    ' A new counter object replaces any existing one. All five source counter
                    ' lists must be non-Nothing, since their Count is read without a check.
                    .TrackCounter = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackCounter()
                    With .TrackCounter

                        .TrackID = source.TrackCounter.TrackID
                        .TrackType = source.TrackCounter.TrackType

                        index = 0
                        .TotalCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For index = 0 To source.TrackCounter.TotalCounterList.Count - 1
                            .TotalCounterList.Add(ConvertTypeCounter(source.TrackCounter.TotalCounterList(index), Nothing))
                        Next

                        .CopyCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For index = 0 To source.TrackCounter.CopyCounterList.Count - 1
                            .CopyCounterList.Add(ConvertTypeCounter(source.TrackCounter.CopyCounterList(index), Nothing))
                        Next

                        .PrintCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For index = 0 To source.TrackCounter.PrintCounterList.Count - 1
                            .PrintCounterList.Add(ConvertTypeCounter(source.TrackCounter.PrintCounterList(index), Nothing))
                        Next

                        .ScanFaxCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection()
                        For index = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                            .ScanFaxCounterList.Add(ConvertTypeCounter(source.TrackCounter.ScanFaxCounterList(index), Nothing))
                        Next

                        .TotalSizeCounterList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounterCollection()
                        For index = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                            .TotalSizeCounterList.Add(ConvertSizeCounter(source.TrackCounter.TotalSizeCounterList(index), Nothing))
                        Next

                    End With
                End If

                .EditFlag = DataConvertV521.UnityToUnity.V521toV53.Common.CCommon.GetEditFlag(source.EditFlag)

                .IsExecuteCounterClear = source.IsExecuteCounterClear

            End With

            Return dest

        End Function

#End Region


        '******************************************************
        ' 機能：TrackSetting変換
        ' 引数：dest -  変換後オブジェクト
        ' 機能説明：TrackSetting変換
        '******************************************************
#Region "TrackSetting変換:ConvertTrackSetting"

        ''' <summary>
        ''' The With blocks below assign members only, so dest must already hold TotalPrint,
        ''' BwPrint, ColorPrint, ColorSend, BoxNumberLimit, FunctionLimit and both custom patterns.
        ''' source and each of its sub-objects must be non-Nothing.
        ''' </summary>
        Public Shared Function ConvertTrackSetting(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByVal IsMonochrome As Boolean) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTrackSetting()
            End If

            With dest

                .TrackID = source.TrackID
                .TrackType = source.TrackType

                '// Name
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo

                '// Password
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword

                '// Stop
                .AccountStop = source.AccountStop

                '// Total Print
                With .TotalPrint
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With

                '// B/W Print
                With .BwPrint
                    .IsLimitOn = source.BwPrint.IsLimitOn         ' 追加
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With

                '// Color Print
                With .ColorPrint
                    .IsLimitOn = source.ColorPrint.IsLimitOn         ' 追加
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With

                '// Color Send
                With .ColorSend
                    .IsSend = source.ColorSend.IsSend
                End With

                '// BoxNumberLimit
                With .BoxNumberLimit
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With

                '//  Function Limit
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

                    ' On monochrome devices a "BlackOnly" restriction for copy, print and
                    ' print-send becomes "All". Any other value is copied unchanged.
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
                    ' Scan and fax send have no black-only mapping and are copied as-is on every
                    ' device.
                    .EnableScan2 = source.FunctionLimit.EnableScan2
                    .EnableFaxSend2 = source.FunctionLimit.EnableFaxSend2

                End With

                'ダミー情報
                With .CopyCustomPattern
                    ' Custom patterns get no values from the source and are always switched off.
                    .IsEnable = False
                End With

                'ダミー情報
                With .ScanCustomPattern
                    .IsEnable = False
                End With

            End With

            Return dest

        End Function

#End Region

        '******************************************************
        ' 機能：CTypeCounter変換
        ' 引数：dest -  変換後オブジェクト
        ' 機能説明：CTypeCounter変換
        '******************************************************
#Region "CTypeCounter変換:ConvertTypeCounter"

        ''' <summary>
        ''' Copies the type and count into dest, creating it when Nothing. A Nothing source raises
        ''' NullReferenceException.
        ''' </summary>
        Public Shared Function ConvertTypeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CTypeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            End If

            With dest
                .CounterType = source.CounterType
                .Count = source.Count
            End With

            Return dest

        End Function

#End Region

        '******************************************************
        ' 機能：CSizeCounter変換
        ' 引数：dest -  変換後オブジェクト
        ' 機能説明：CSizeCounter変換
        '******************************************************
#Region "CSizeCounter変換:ConvertSizeCounter"

        ''' <summary>
        ''' Same contract as ConvertTypeCounter, for size-coded counters.
        ''' </summary>
        Public Shared Function ConvertSizeCounter(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth.Parameter.CSizeCounter, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter

            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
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
