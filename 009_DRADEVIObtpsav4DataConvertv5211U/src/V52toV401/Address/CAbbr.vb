' Converts address-book abbreviation entries between two versions of the same device data model,
' offering three routes: CreateCollection builds a new collection, MoveCollection overwrites
' reusable slots in an existing destination collection, and Convert copies every entry by
' reflection. CreateCollection and MoveCollection both drop entries whose send mode
' IsEnableSendMode rejects (Ifax, SipFax, NotRegistered). They then hand each kept entry to
' ConvertItem, which copies the nested send and fax settings field by field. Every route ends by
' setting EditFlag from CCommon.GetEditFlag applied to the source flag rather than copying it
' directly.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211

Namespace V52toV401.Address
    ''' <summary>
    ''' [v4->v5]CAbbrUnvコレクション設定変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

        ''' <summary>
        ''' [v4->v5]CAbbrUnvコレクション設定変換関数
        ''' </summary>
        ''' <param name="sourceList">変換元リスト（v4）</param>
        ''' <returns>変換先リスト（v5）</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As Device.Address.CAbbrCollection) _
                                                              As Device.Address.CAbbrCollection

            ' A fresh collection is returned and the source list is only read; an empty source
            ' list gives an empty result.
            Dim dest As New Device.Address.CAbbrCollection
            'IFaxを除く、CAbbrUnvのみを変換
            For Each source As Device.Address.CAbbr In sourceList
                ' Only the send mode decides inclusion here; unlike MoveCollection, the source
                ' EditFlag is not checked, so entries with any flag are converted.
                If IsEnableSendMode(source) Then
                    ' Passing Nothing makes ConvertItem create a new object for each kept entry,
                    ' so no destination object is shared with another.
                    dest.Add(CAbbr.ConvertItem(source, Nothing))
                End If
            Next

            Return dest
        End Function

        ''' <summary>
        ''' [v4->v5]CAbbrUnvコレクション設定変換関数
        ''' </summary>
        ''' <param name="sourceList">変換元リスト（v4）</param>
        ''' <returns>変換先リスト（v5）</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As Device.Address.CAbbrCollection, _
                                                    ByRef destList As Device.Address.CAbbrCollection, _
                                                    ByVal intStartIndex As Integer) _
                                                                As Integer

            Dim i As Integer
            ' Holds the destination indexes that may be overwritten, grown one element at a time
            ' with ReDim Preserve; it stays Nothing when no slot qualifies.
            Dim intIndexList() As Integer = Nothing
            Dim intIndexCount As Integer = 0 '実際の数とは異なる
            ' Counts sources actually written into slots and becomes the return value; the Exit
            ' For check keeps it from ever exceeding intIndexCount.
            Dim intMoveCount As Integer = 0 '実際の数

            ' Nothing is moved and 0 is returned unless intStartIndex is at or below Count - 1.
            With destList
                'IFAX以外の開始インデックスを抽出
                If intStartIndex <= .Count - 1 Then
                    ' Scans from intStartIndex to the end and keeps only slots flagged Deleted or
                    ' Registered; any other flag hits Continue For and the slot is skipped.
                    ' Example: with five items, intStartIndex 2 and flags Registered, Modified,
                    ' Deleted at indexes 2 to 4, intIndexList becomes {2, 4} and intIndexCount
                    ' becomes 2.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case Device.Common.CEnumDefine.EEditFlag.Deleted, Device.Common.CEnumDefine.EEditFlag.Registered
                            Case Else
                                Continue For
                        End Select
                        ReDim Preserve intIndexList(intIndexCount)
                        intIndexList(intIndexCount) = i
                        intIndexCount += 1
                    Next

                    'IFAX以外しかデータがない場合は処理しない。
                    If intIndexCount > 0 Then
                        'データの突き合わせ
                        For Each source As Device.Address.CAbbr In sourceList
                            ' Only sources flagged Registered, Modified or Appended are
                            ' candidates; sources with other flags are passed over and take no
                            ' slot.
                            Select Case source.EditFlag
                                Case Device.Common.CEnumDefine.EEditFlag.Registered, Device.Common.CEnumDefine.EEditFlag.Modified, Device.Common.CEnumDefine.EEditFlag.Appended
                                    If CAbbr.IsEnableSendMode(source) Then
                                        ' The slot object is not Nothing, so ConvertItem writes
                                        ' into it in place. Each qualifying source takes the next
                                        ' free slot, and once every free slot is used the
                                        ' remaining sources are not moved.
                                        If intMoveCount >= intIndexCount Then
                                            Exit For
                                        End If
                                        ' The slot's own AbbrNo is saved because ConvertItem
                                        ' overwrites AbbrNo with the source's value; restoring it
                                        ' afterwards keeps the destination numbering while every
                                        ' other field comes from the source.
                                        Dim strAbbrNo As String = .Item(intIndexList(intMoveCount)).AbbrNo
                                        CAbbr.ConvertItem(source, .Item(intIndexList(intMoveCount)))
                                        .Item(intIndexList(intMoveCount)).AbbrNo = strAbbrNo
                                        ' Continuing the example, the first two qualifying sources
                                        ' land in indexes 2 and 4, and a third would hit the Exit
                                        ' For, so the method returns 2.
                                        intMoveCount += 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With

            ' A result smaller than the number of qualifying sources means the rest found no free
            ' slot and were left out.
            Return intMoveCount
        End Function

        ''' <summary>
        ''' IFAX判断
        ''' </summary>
        ''' <param name="source">v4</param>
        ''' <returns>true:IFAX以外, false:IFAX</returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As Device.Address.CAbbr) As Boolean

            ' The source's WhatIsMySendMode result decides: Ifax, SipFax and NotRegistered give
            ' False and are excluded by both collection methods, and every other mode gives True.
            Select Case source.WhatIsMySendMode()
                Case Device.Common.CEnumDefine.SendModeType.Ifax, Device.Common.CEnumDefine.SendModeType.SipFax, Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' [v4->v5]CAbbrUnv設定変換関数
        ''' </summary>
        ''' <param name="source">変換元（v4）</param>
        ''' <param name="dest">変換先（v5）</param>
        ''' <returns>変換先（v5）</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As Device.Address.CAbbr, _
                                           ByRef dest As Device.Address.CAbbr) As Device.Address.CAbbr

            'Destの実態が無ければ、作成する。
            If dest Is Nothing Then
                ' Reached only when the caller passed Nothing; because dest is ByRef, the caller's
                ' variable then refers to the new object as well as the return value.
                dest = New Device.Address.CAbbr
            End If

            ' All copies are plain assignments into dest's existing nested objects, so each nested
            ' object reached through With must already exist on dest or a NullReferenceException
            ' follows; properties not assigned here keep whatever dest held before.
            With dest
                ' Entry-level AbbrNo is overwritten here; MoveCollection puts the slot's previous
                ' value back after this call returns.
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                'SendConfiguration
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
                            ' Passwords for FTP, SMB and WebDAV are assigned as stored, with no
                            ' transformation on the way.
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
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With
                        ' AddressInfo carries its own AbbrNo and GroupAbbrNo, separate from the
                        ' entry-level AbbrNo, and MoveCollection does not restore these.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With
                'FaxConfiguration
                With .FaxConfiguration
                    ' Fax settings are copied whatever the entry's send mode, so these fields
                    ' travel with every converted entry.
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
                                ' Timer hour and minute are copied as they are, without any range
                                ' check.
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With
                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            With .ResolutionCapability
                                ' The source keeps resolution flags as strings while the
                                ' destination uses Booleans, so each passes through ChengeBoolean:
                                ' an empty string gives False, "True" gives True.
                                .IsResol200_100 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = CAbbr.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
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

                'EditFlag
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            ' The returned object is the same instance as dest, so a caller that supplied an
            ' object already holds the result.
            Return dest
        End Function

        ''' <summary>
        ''' 変換関数
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            Dim bolReturn As Boolean

            ' In Visual Basic a Nothing string also compares equal to "", so both Nothing and
            ' empty input yield False without attempting a conversion.
            If strParam = "" Then
                bolReturn = False
            Else
                ' CType accepts "True" or "False" in any letter case and numeric text (zero gives
                ' False, other numbers True); any other text raises InvalidCastException, which is
                ' not caught here and reaches the caller of ConvertItem.
                bolReturn = CType(strParam, Boolean)
            End If

            Return bolReturn

        End Function

        ''' <summary>
        ''' [v4->v5]CAbbrUnvコレクション設定変換関数
        ''' </summary>
        ''' <param name="sourceList">変換元リスト（v4）</param>
        ''' <returns>変換先リスト（v5）</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As Device.Address.CAbbrCollection) _
                                                              As Device.Address.CAbbrCollection

            ' Unlike CreateCollection, every entry is converted regardless of send mode or
            ' EditFlag, and the source order is kept.
            Dim dest As New Device.Address.CAbbrCollection
            For Each source As Device.Address.CAbbr In sourceList
                dest.Add(CAbbr.Convert(source))
            Next

            Return dest
        End Function


        ''' <summary>
        ''' [v4->v5]CAbbrUnv設定変換関数
        ''' </summary>
        ''' <param name="source">変換元（v4）</param>
        ''' <returns>変換先（v5）</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As Device.Address.CAbbr) As Device.Address.CAbbr

            Dim dest As New Device.Address.CAbbr
            ' Defaults are set first so any property the reflection copy leaves alone keeps the
            ' value SetDefault gave it.
            dest.SetDefault(True)
            ' CObj passes dest as Object to the reflection helper; whatever the transfer writes to
            ' EditFlag is replaced on the next line by the mapped value.
            CTransferByReflection.Transfer(source, CObj(dest))
            'EditFlag
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class
End Namespace
