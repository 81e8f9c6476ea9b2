' Converts V4.2 track records, with their settings and usage counters, into V5.3 objects.
' CreateCollection builds a fresh collection, while MoveCollection writes source tracks into
' existing destination entries chosen by their EditFlag. Both go through ConvertItem, which hands
' the settings to ConvertTrackSetting and each counter list to ConvertTypeCounter or
' ConvertSizeCounter. The IsMonochrome flag passed down this chain affects only the function-limit
' values that ConvertTrackSetting derives from the V4.2 print and send permissions.
Namespace V42toV53.UserAuth

    Public Class CTrack

        ''' <summary>
        ''' トラック情報一覧生成
        ''' </summary>
        ''' <param name="sourceList">元トラック情報一覧</param>
        ''' <param name="IsMonochrome">TRUTEの場合true</param>
        ''' <returns>コンバート後のトラック情報一覧</returns>
        ''' <remarks> </remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CTrackInfoCollection, _
                                                ByVal IsMonochrome As Boolean) As DataObjectV53.Device.UserAuth.CTrackInfoCollection
            ' One entry is added for each source entry, with no filtering; because ConvertItem
            ' returns Nothing for a Nothing source, such an entry is added as Nothing.
            Dim destList As New DataObjectV53.Device.UserAuth.CTrackInfoCollection()
            For Each prop As DataObjectV42.Device.UserAuth.CTrackInfo In sourceList
                destList.Add(ConvertItem(prop, Nothing, IsMonochrome))
            Next
            'コンバート後のトラック情報一覧を返す
            Return destList
        End Function

        ''' <summary>
        ''' トラック情報一覧のコンバート
        ''' </summary>
        ''' <param name="sourceList">コンバート元トラック情報一覧</param>
        ''' <param name="destList">コンバート先トラック情報一覧</param>
        ''' <param name="intStartIndex">コンバート先の開始インデックス</param>
        ''' <param name="IsMonochrome">TRUTEの場合true</param>
        ''' <returns>トラック情報の入っているインデックス</returns>
        ''' <remarks> </remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV42.Device.UserAuth.CTrackInfoCollection, _
                                              ByRef destList As DataObjectV53.Device.UserAuth.CTrackInfoCollection, _
                                              ByVal intStartIndex As Integer, _
                                              ByVal IsMonochrome As Boolean) As Integer
            ' Integer 定義

            Dim i As Integer, j As Integer
            'トラック情報の入っているインデックス定義
            Dim arrindex() As Integer = Nothing
            ' iActive counts the slots collected in arrindex, and tmpcount counts the slots
            ' filled; tmpcount is also the return value.
            Dim iActive As Integer = 0
            Dim tmpcount As Integer = 0

            '追加分なし時処理スキップ
            If intStartIndex >= destList.Count Then
                ' For example, intStartIndex 4 against a three-entry destination returns 0 at once
                ' without reading sourceList.
                Return tmpcount
            End If
            'トラック情報が入っているインデックスを取得
            With destList

                ' Reusable slots are destination entries from intStartIndex onward that are
                ' flagged Appended or Modified. For example, with four entries, intStartIndex 1,
                ' and entries 1 and 3 flagged that way, arrindex becomes {1, 3}.
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve arrindex(iActive)
                            arrindex(iActive) = i
                            iActive = iActive + 1
                    End Select
                Next
            End With
            'トラック情報が入っているインデックスの数だけコンバート開始
            If iActive > 0 Then
                ' Each qualifying source entry takes the next collected slot. Once every slot is
                ' filled, the loop stops and further Add/Update/DeleteAdd entries are not moved.
                For Each prop As DataObjectV42.Device.UserAuth.CTrackInfo In sourceList
                    ' A source entry qualifies when it is flagged Appended, Modified or Deleted;
                    ' other entries, such as Registered ones, are skipped without using a slot.
                    ' Continuing the example, source flags Registered, Modified, Deleted and
                    ' Appended send the Modified entry to slot 1 and the Deleted entry to slot 3,
                    ' stop at the Appended entry, and return 2.
                    Select Case prop.EditFlag
                        Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Deleted
                            If tmpcount >= iActive Then Exit For
                            ' The destination object is updated in place. Unlike the
                            ' abbreviated-entry move, nothing in the slot is preserved, because
                            ' TrackSetting is replaced with a newly built setting that carries the
                            ' source's TrackID.
                            ConvertItem(prop, destList.Item(arrindex(tmpcount)), IsMonochrome)
                            tmpcount = tmpcount + 1
                        Case Else
                    End Select
                Next
            End If
            'コンバート後のトラック情報一覧のインデックスを返す
            Return tmpcount
        End Function

        ''' <summary>
        ''' トラック情報の設定コンバート
        ''' </summary>
        ''' <param name="source">情報のコンバート元インスタンス</param>
        ''' <param name="dest">情報のコンバート先インスタンス</param>
        ''' <param name="IsMonochorme">TRUTEの場合true</param>
        ''' <returns>コンバート後のトラック設定情報</returns>
        ''' <remarks> </remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV42.Device.UserAuth.CTrackInfo, _
                                           ByVal dest As DataObjectV53.Device.UserAuth.CTrackInfo, _
                                           ByVal IsMonochorme As Boolean) As DataObjectV53.Device.UserAuth.CTrackInfo
            'Integer定義
            Dim i As Integer
            Dim tmpTrackCounter As DataObjectV53.Device.UserAuth.Parameter.CTrackCounter
            Dim tmpTypeCounter As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            Dim tmpSizeCounter As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            Dim c_PrintSetting As DataObjectV53.Device.UserAuth.CTrackInfo

            ' A Nothing source returns Nothing before dest is touched. Because dest is ByVal, an
            ' instance created here reaches the caller only through the return value.
            If source Is Nothing Then Return Nothing
            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.CTrackInfo()
            c_PrintSetting = dest
            With c_PrintSetting
                .TrackSetting = ConvertTrackSetting(source.TrackSetting, Nothing, IsMonochorme)
                ' Counters are rebuilt only when the source has them; otherwise dest keeps
                ' whatever TrackCounter it already had, which for a slot reused by MoveCollection
                ' means its old counters. Each of the five source counter lists must be non-null,
                ' because its Count is read.
                If Not source.TrackCounter Is Nothing Then
                    'NULLでなければコンバート
                    .TrackCounter = New DataObjectV53.Device.UserAuth.Parameter.CTrackCounter()
                    tmpTrackCounter = .TrackCounter

                    tmpTrackCounter.TrackID = source.TrackCounter.TrackID
                    tmpTrackCounter.TrackType = source.TrackCounter.TrackType

                    'Index定義
                    i = 0
                    ' Each list is replaced with a new collection rather than appended to, so the
                    ' destination holds exactly the source's counters, in the same order.
                    tmpTrackCounter.TotalCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection()

                    For i = 0 To source.TrackCounter.TotalCounterList.Count - 1
                        tmpTrackCounter.TotalCounterList.Add(
                            ConvertTypeCounter(
                                source.TrackCounter.TotalCounterList(i),
                                Nothing))
                    Next i
                    tmpTrackCounter.CopyCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.CopyCounterList.Count - 1
                        tmpTrackCounter.CopyCounterList.Add(
                            ConvertTypeCounter(
                                source.TrackCounter.CopyCounterList(i),
                                Nothing))
                    Next i

                    tmpTrackCounter.PrintCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.PrintCounterList.Count - 1
                        tmpTrackCounter.PrintCounterList.Add(
                            ConvertTypeCounter(
                                source.TrackCounter.PrintCounterList(i),
                                Nothing))
                    Next i

                    tmpTrackCounter.ScanFaxCounterList = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounterCollection()
                    For i = 0 To source.TrackCounter.ScanFaxCounterList.Count - 1
                        tmpTrackCounter.ScanFaxCounterList.Add(
                            ConvertTypeCounter(
                                source.TrackCounter.ScanFaxCounterList(i),
                                Nothing))
                    Next i

                    tmpTrackCounter.TotalSizeCounterList = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounterCollection()
                    For i = 0 To source.TrackCounter.TotalSizeCounterList.Count - 1
                        tmpTrackCounter.TotalSizeCounterList.Add(
                            ConvertSizeCounter(
                                source.TrackCounter.TotalSizeCounterList(i),
                                Nothing))
                    Next i
                    ' This only clears the local alias; .TrackCounter still refers to the filled
                    ' counter.
                    tmpTrackCounter = Nothing
                End If
                ' EditFlag is mapped by member name through GetEditFlag, after the settings and
                ' counters are converted.
                .EditFlag = v4.DataConvertV42.UnityToUnity.V42toV53.Common.CCommon.GetEditFlag(source.EditFlag)
                .IsExecuteCounterClear = source.IsExecuteCounterClear
            End With
            'コンバート後のトラック設定情報を返す
            Return dest
        End Function

        ''' <summary>
        ''' トラック設定サブセットのコンバート
        ''' </summary>
        ''' <param name="source">設定する内容が入ったCTrackSettingインスタンス</param>
        ''' <param name="dest">設定を行う対象が入ったCTrackSettingインスタンス</param>
        ''' <param name="IsMonochrome">TRUTEの場合True</param>
        ''' <returns>コンバート後のトラック設定サブセット</returns>
        ''' <remarks> </remarks>
        Public Shared Function ConvertTrackSetting(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting, _
                                                   ByVal IsMonochrome As Boolean) As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
            Dim t_TrackSetting As DataObjectV53.Device.UserAuth.Parameter.CTrackSetting
            Dim t_DTotalPrint As DataObjectV53.Device.UserAuth.Parameter.CTotalPrint
            Dim t_DBwPrint As DataObjectV53.Device.UserAuth.Parameter.CBwPrint
            Dim t_DColorPrint As DataObjectV53.Device.UserAuth.Parameter.CColorPrint
            Dim t_DColorSend As DataObjectV53.Device.UserAuth.Parameter.CTrackColorSend
            Dim t_DBoxNumberLimit As DataObjectV53.Device.UserAuth.Parameter.CTrackBoxLimit
            Dim t_DFunctionLimit As DataObjectV53.Device.UserAuth.Parameter.CFunctionLimit
            Dim t_DCopyCustomPattern As DataObjectV53.Device.UserAuth.Parameter.CAuthCustomPattern
            Dim t_DScanCustomPattern As DataObjectV53.Device.UserAuth.Parameter.CAuthCustomPattern

            ' Because dest is ByRef, a caller that passes a Nothing variable gets the new instance
            ' back in it as well as in the return value; ConvertItem passes Nothing and uses the
            ' return value.
            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.Parameter.CTrackSetting()
            t_TrackSetting = dest
            With t_TrackSetting

                .TrackID = source.TrackID
                .TrackType = source.TrackType
                .TrackName = source.TrackName
                .TrackInfo = source.TrackInfo
                .EnableTrackPassword = source.EnableTrackPassword
                .TrackPassword = source.TrackPassword
                .AccountStop = source.AccountStop
                ' The limit groups are written into sub-objects that dest already holds; none of
                ' them is created here.
                With .TotalPrint()
                    .Limit = source.TotalPrint.Limit
                    .IsLimitOn = source.TotalPrint.IsLimitOn
                End With
                With .BwPrint()
                    .IsLimitOn = source.BwPrint.IsLimitOn
                    .IsPrint = source.BwPrint.IsPrint
                    .Limit = source.BwPrint.Limit
                End With
                With .ColorPrint()
                    .IsLimitOn = source.ColorPrint.IsLimitOn
                    .IsPrint = source.ColorPrint.IsPrint
                    .Limit = source.ColorPrint.Limit
                End With
                With .ColorSend()
                    .IsSend = source.ColorSend.IsSend
                End With
                'BoxNumberLimitはLimit項目のみ
                With .BoxNumberLimit()
                    .IsLimitOn = source.BoxNumberLimit.IsLimitOn
                    .Limit = source.BoxNumberLimit.Limit
                    .LimitOn = source.BoxNumberLimit.LimitOn
                    .LimitValue = source.BoxNumberLimit.LimitValue
                End With
                With .FunctionLimit()
                    ' For a colour device, copy, scan and print follow the print permissions. They
                    ' are "All" when colour print is allowed, whatever the black-and-white
                    ' setting, "BlackOnly" when only black-and-white print is allowed, and "Off"
                    ' when neither is. For example, ColorPrint.IsPrint False with BwPrint.IsPrint
                    ' True gives "BlackOnly" for all three.
                    If Not IsMonochrome Then ' カラー

                        '①コピー/②スキャン(SMB/FTP/HDD/TWAIN)/プリント
                        If source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        ElseIf Not source.ColorPrint.IsPrint AndAlso source.BwPrint.IsPrint Then
                            .EnableCopy2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                            .EnablePrint2 = "BlackOnly"
                        ElseIf source.ColorPrint.IsPrint AndAlso Not source.BwPrint.IsPrint Then
                            .EnableCopy2 = "All"
                            .EnableScan2 = "All"
                            .EnablePrint2 = "All"
                        Else
                            .EnableCopy2 = "Off"
                            .EnableScan2 = "Off"
                            .EnablePrint2 = "Off"
                        End If
                        '③FAX送信/プリント送信
                        If source.ColorSend.IsSend Then
                            ' Fax send and print send depend only on ColorSend.IsSend: they are
                            ' "All" when colour sending is allowed and "BlackOnly" otherwise,
                            ' never "Off".
                            .EnableFaxSend2 = "All"
                            .EnablePrintSend2 = "All"
                        Else
                            .EnableFaxSend2 = "BlackOnly"
                            .EnablePrintSend2 = "BlackOnly"
                        End If
                    Else
                        '副機能起動環境設定の中の「機能制限」で「プリント送信/コピー」を制限する
                        '①コピー/プリント送信
                        If source.BwPrint.IsPrint Then
                            ' On a monochrome device the grouping changes: copy, print send and
                            ' print follow BwPrint.IsPrint alone, giving "All" or "Off", and
                            ' ColorPrint.IsPrint is not consulted.
                            .EnableCopy2 = "All"
                            .EnablePrintSend2 = "All"
                            .EnablePrint2 = "All"

                        Else
                            .EnableCopy2 = "Off"
                            .EnablePrintSend2 = "Off"
                            .EnablePrint2 = "Off"
                        End If
                        '③ファックス送信/スキャン(SMB/FTP/HDD/Web/TWAIN)

                        If source.ColorSend.IsSend Then
                            ' Here fax send and scan follow ColorSend.IsSend, giving "All" or
                            ' "BlackOnly"; each of the five function-limit values is set on both
                            ' the colour and monochrome branches.
                            .EnableFaxSend2 = "All"
                            .EnableScan2 = "All"
                        Else

                            .EnableFaxSend2 = "BlackOnly"
                            .EnableScan2 = "BlackOnly"
                        End If
                    End If


                End With
                ' Both custom patterns are switched off whatever the source holds; no pattern data
                ' is copied.
                With .CopyCustomPattern
                    .IsEnable = False
                End With
                With .ScanCustomPattern
                    .IsEnable = False
                End With
            End With
            Return dest

        End Function

        ''' <summary>
        ''' トラックカウンタコンバート
        ''' </summary>
        ''' <param name="source">コンバート元インスタンス</param>
        ''' <param name="dest">コンバート先インスタンス</param>
        ''' <returns>コンバート後のトラックカウンタ</returns>
        ''' <remarks> </remarks>
        Public Shared Function ConvertTypeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CTypeCounter, _
                                                  ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter) As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter
            ' Copies CounterType and Count into dest, allocating dest when it is Nothing; because
            ' dest is ByRef, the caller's variable receives the new instance.
            Dim c_TypeCounter As DataObjectV53.Device.UserAuth.Parameter.CTypeCounter

            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.Parameter.CTypeCounter()
            c_TypeCounter = dest
            With c_TypeCounter
                .CounterType = source.CounterType
                .Count = source.Count
            End With
            Return dest
        End Function

        ''' <summary>
        ''' トラックカウンタ(用紙サイズカウンタ)コンバート
        ''' </summary>
        ''' <param name="source">コンバート元インスタンス</param>
        ''' <param name="dest">コンバート先インスタンス</param>
        ''' <returns>コンバート後のトラックカウンタ(用紙サイズカウンタ)</returns>
        ''' <remarks> </remarks>
        Public Shared Function ConvertSizeCounter(ByVal source As DataObjectV42.Device.UserAuth.Parameter.CSizeCounter, _
                                                  ByRef dest As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter) As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter
            Dim c_TypeCounter As DataObjectV53.Device.UserAuth.Parameter.CSizeCounter

            ' Follows the same pattern for size counters: SizeCode and Count are copied, and dest
            ' is allocated when it is Nothing.
            If dest Is Nothing Then dest = New DataObjectV53.Device.UserAuth.Parameter.CSizeCounter()
            c_TypeCounter = dest
            With c_TypeCounter
                .SizeCode = source.SizeCode
                .Count = source.Count
            End With
            Return dest
        End Function

    End Class

End Namespace
