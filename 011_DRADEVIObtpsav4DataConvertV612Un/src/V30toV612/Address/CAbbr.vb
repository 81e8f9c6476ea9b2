' Converts address book (abbreviated dial) entries from the V30 data model to the V612 model.
' CreateCollection builds a new target list. MoveCollection reuses existing target slots instead,
' writing only changed source entries into them. Both filter source entries through
' IsEnableSendMode and copy fields through ConvertItem, which fills either a new or an existing
' V612 entry. The shared step is ConvertItem writing into whatever object it is given, so the
' caller decides whether an entry is new or overwritten.
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV612
Namespace V30toV612.Address
    ''' <summary>
    ''' アドレス帳変換クラス.
    ''' </summary>
    Public Class CAbbr
        ''' <summary>
        ''' 変換リストを作成する.
        ''' </summary>
        ''' <param name="sourceList">変換元リスト</param>
        ''' <returns>変換先リスト</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection
            ' Builds a fresh target list and keeps the source order. Entries whose send mode is
            ' not registered are skipped, so the result can be shorter than the source, and an
            ' empty source gives an empty list.
            Dim target As New DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection
            For Each sourceItem As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(sourceItem) Then
                    ' Passing Nothing makes ConvertItem allocate a new V612 entry, which is then
                    ' added to the list.
                    target.Add(ConvertItem(sourceItem, Nothing))
                End If
            Next
            Return target
        End Function

        '''<summary>
        ''' 変更情報のみ移し変える.
        '''</summary>
        '''<param name="sourceList">変換元リスト</param>
        '''<param name="destList">変換先リスト</param>
        '''<param name="intStartIndex">開始インデックス</param>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' Overwrites free slots in destList with changed source entries and returns how many
            ' slots were filled. Only dest items at or after intStartIndex that are flagged
            ' Appended or Deleted count as free. They are filled in ascending index order with
            ' source entries flagged Registered, Modified or Deleted that also pass
            ' IsEnableSendMode.
            Dim i As Integer
            Dim j As Integer = 0
            Dim indexList As Integer() = Nothing
            Dim intCount As Integer = 0
            Dim addCount As Integer = 0

            With destList
                ' Runs only while intStartIndex is at most the last index of destList; otherwise
                ' nothing is overwritten and 0 is returned.
                If intStartIndex <= .Count - 1 Then
                    ' First pass records the index of every free slot. Example: with 5 dest items,
                    ' intStartIndex 2, and items 2 and 4 flagged Appended/Deleted, indexList
                    ' becomes {2, 4} and intCount is 2.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted
                                ' The array starts as Nothing and grows by one element for each
                                ' free slot found, so intCount always equals its length.
                                ReDim Preserve indexList(intCount)
                                indexList(intCount) = i
                                intCount = intCount + 1
                        End Select
                    Next
                    ' With no free slots the source list is not read at all and 0 is returned.
                    If intCount > 0 Then
                        For Each sourceItem As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr In sourceList
                            Select Case sourceItem.EditFlag
                                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' The addCount < intCount test caps writes at the number of
                                    ' free slots. Continuing the example, if three source entries
                                    ' qualify, the first two fill slots 2 and 4 and the third is
                                    ' not written anywhere.
                                    If IsEnableSendMode(sourceItem) AndAlso addCount < intCount Then
                                        ' ConvertItem overwrites AbbrNo with the source value, so
                                        ' the slot's own number is saved here and restored
                                        ' afterwards. The reused entry therefore keeps its
                                        ' position number and takes everything else from the
                                        ' source.
                                        Dim strAbbrNo As String = .Item(indexList(addCount)).AbbrNo
                                        ConvertItem(sourceItem, .Item(indexList(addCount)))
                                        .Item(indexList(addCount)).AbbrNo = strAbbrNo
                                        addCount = addCount + 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With
            ' The returned count lets the caller tell how many source changes were placed. It is 0
            ' when intStartIndex is past the end or when no slot is free.
            Return addCount
        End Function

        ''' <summary>
        ''' 変換するアドレス帳のタイプを判定する.
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>True/False</returns>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr) As Boolean
            ' Returns False only when the send mode reported by the source entry is NotRegistered;
            ' any other mode lets the entry be converted.
            Dim sendMode As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.SendModeType = source.WhatIsMySendMode()
            Select Case sendMode
                Case DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.SendModeType.NotRegistered, DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DRADEVIO.bt.psa.v3.DataObjectV30.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' 内容を変換する.
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr

            ' A Nothing dest gets a new entry, and because dest is ByRef the caller's variable
            ' then refers to it. A non-null dest is filled in place.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.CAbbr()
            End If

            With dest
                ' Members are copied one by one from source. Any dest member not assigned below
                ' keeps its previous value, which matters when MoveCollection overwrites a reused
                ' slot.
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is replaced with a new object on every call. UseReferLicence is
                ' always "Level" and ReferGroupNo always "0"; only the permitted level comes from
                ' the source.
                .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address.Parameter.CReferLicence()
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"
                ' SendConfiguration, FaxConfiguration and their nested parts are written into, not
                ' created. They must already be non-null on dest, or the assignments throw a
                ' NullReferenceException.
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With
                    .TargetAddressType = source.SendConfiguration.TargetAddressType
                    With .AddressInfo
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With
                        With .FtpServerMode
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                            .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                            .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                            .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                            .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                            .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                        End With
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        With .WebDavMode
                        End With
                    End With
                End With
                With .FaxConfiguration
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With
                    With .IfaxMode
                        With .Capability
                            ' The Ifax capability and resolution values pass through
                            ' CCommon.ChengeBoolean. The paper and compression flags below are
                            ' copied directly.
                            .IsIfaxCapability = V30toV612.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)
                            With .ResolutionCapability
                                .IsResol200_100 = V30toV612.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = V30toV612.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = V30toV612.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = V30toV612.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = V30toV612.Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            With .PaperCapability
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                        End With
                    End With
                End With
                ' The edit flag is translated through CCommon.GetEditFlag rather than copied. A
                ' slot reused by MoveCollection therefore ends up carrying the source entry's
                ' mapped flag instead of Appended or Deleted.
                .EditFlag = V30toV612.Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            ' Returns the same object that dest refers to, so the caller can use either the return
            ' value or the ByRef argument.
            Return dest
        End Function
    End Class
End Namespace
