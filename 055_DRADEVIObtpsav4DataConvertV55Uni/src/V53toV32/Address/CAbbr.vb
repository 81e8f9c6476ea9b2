' Converts abbreviated address entries from the V53 data objects to the V32 ones in three ways.
' CreateCollection builds a new V32 collection field by field through ConvertItem and drops
' entries that IsEnableSendMode rejects. MoveCollection instead writes qualifying V53 entries into
' existing V32 entries flagged Deleted or Modified, reusing ConvertItem on those objects while
' keeping each slot's own AbbrNo. The Convert overloads copy every entry by reflection onto a
' defaulted target, with no send-mode filtering. Each path ends by mapping the edit flag through
' CCommon.GetEditFlag.
Imports System
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV32.Common

Namespace V53toV32.Address
Public Class CAbbr

#Region "= 機能 ="
    ''' <summary>
    ''' DataObjectV32のCAbbrCollectionのインスタンスを生成し、データのD53Collectionからのコピーまで行い返します。
    ''' </summary>
    ''' <param name="sourceList">D53Collectionオブジェクト</param>
    ''' <returns>V32Collectionオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As v4.DataObjectV53.Device.Address.CAbbrCollection) As v3.DataObjectV32.Device.Address.CAbbrCollection
        ' ConvertItem is passed Nothing, so it creates a fresh V32 object for each kept entry.
        ' Source order is preserved, but rejected entries leave no gap, so the result can be
        ' shorter than sourceList; an empty source gives an empty collection.
        Dim destList As New v3.DataObjectV32.Device.Address.CAbbrCollection
        For Each source As v4.DataObjectV53.Device.Address.CAbbr In sourceList
            '废除宛先不登録
            If IsEnableSendMode(source) Then
                destList.Add(ConvertItem(source, Nothing))
            End If
        Next
        Return destList
    End Function

    ''' <summary>
    ''' 引数にあるコレクションの内容を移行先に移行する
    ''' </summary>
    ''' <param name="sourceList">D53Collectionオブジェクト</param>
    ''' <param name="destList">V32Collectionオブジェクト</param>
    ''' <param name="intStartIndex"></param>
    ''' <returns>開始インデックス位置をもとに処理された数</returns>
    ''' <remarks>
    ''' EditFlag = Deleted, Modifiedの
    ''' D53側の要素と編集対象となるv32側要素を配列intEntryIndexes()で
    ''' 対応付けるというロジックです。
    ''' </remarks>
    Public Shared Function MoveCollection(ByVal sourceList As v4.DataObjectV53.Device.Address.CAbbrCollection, ByRef destList As v3.DataObjectV32.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        ' intEntryIndexes holds the positions in destList that may be overwritten; it stays
        ' Nothing until the first Deleted or Modified entry is found.
        Dim intEntryIndexes() As Integer = Nothing
        Dim i As Integer
        Dim intCount As Integer
        intCount = 0
        intEntryIndexes = Nothing
        ' Counts the slots filled so far; it is also the return value, so it never exceeds
        ' intCount.
        Dim currentV32AbbrIndex As Integer = 0

        With destList
            ' Only V32 entries from intStartIndex onward are reused. When intStartIndex is not
            ' below Count, nothing is written and 0 is returned.
            If (intStartIndex < .Count) Then
                i = 0
                Dim j As Integer = intStartIndex
                ' Example: with intStartIndex 0 and V32 flags Unchanged, Modified, Unchanged,
                ' Deleted at indices 0 to 3, this scan leaves intEntryIndexes as {1, 3} and
                ' intCount as 2. Entries before intStartIndex are never considered.
                For i = j To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted, v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified
                            '配列要素を1つ増やす
                            ReDim Preserve intEntryIndexes(intCount)
                            '配列最後の要素番号にiを格納
                            intEntryIndexes(intCount) = i
                            intCount = intCount + 1
                    End Select
                Next i

                ' With no Deleted or Modified V32 entries there is nowhere to write, so the source
                ' list is not even walked and 0 is returned.
                If (intCount > 0) Then
                    For Each source As v4.DataObjectV53.Device.Address.CAbbr In sourceList
                        ' Source entries that are Added, Deleted or Modified and pass the
                        ' send-mode check take the collected slots in order. In the example above,
                        ' the first goes to index 1 and the second to index 3. Each one consumes a
                        ' slot; qualifying sources beyond intCount are not copied.
                        Select Case source.EditFlag
                            ' Source entries with any other flag are passed over and do not use up
                            ' a slot.
                            Case v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended, v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted, v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
                                '废除宛先不登録
                                If currentV32AbbrIndex >= intCount Then Exit For
                                If IsEnableSendMode(source) Then
                                    ' ConvertItem overwrites the top-level AbbrNo with the
                                    ' source's value, so the slot's own number is saved here and
                                    ' written back afterwards. The nested AddressInfo.AbbrNo is
                                    ' not restored and keeps the source's value.
                                    Dim strAbbrNo As String = .Item(intEntryIndexes(currentV32AbbrIndex)).AbbrNo
                                    ' Because the slot object is not Nothing, ConvertItem fills
                                    ' that existing V32 object instead of creating a new one, and
                                    ' its edit flag becomes the mapped source flag.
                                    ConvertItem(source, .Item(intEntryIndexes(currentV32AbbrIndex)))
                                    .Item(intEntryIndexes(currentV32AbbrIndex)).AbbrNo = strAbbrNo
                                    currentV32AbbrIndex += 1
                                End If
                        End Select
                    Next
                End If
            End If
        End With

        ' The caller gets how many V32 slots were overwritten, starting from intStartIndex. A
        ' result below the number of qualifying sources means some sources were not copied.
        Return currentV32AbbrIndex
    End Function

    ''' <summary>
    ''' もしデータがV3.2に送れないSendMode値を持つのならFalseを返す。紐付く宛先が丸ごと送れない。
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function IsEnableSendMode(ByVal source As v4.DataObjectV53.Device.Address.CAbbr) As Boolean
        ' Only NotRegistered returns False. Every other send mode, whether listed in the second
        ' Case or falling to Case Else, leaves ret as True.
        Dim ret As Boolean = True
        Select Case source.WhatIsMySendMode
            Case v4.DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered, v4.DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered, v4.DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
            Case v4.DataObjectV53.Device.Common.CEnumDefine.SendModeType.NONE, v4.DataObjectV53.Device.Common.CEnumDefine.SendModeType.BOX, v4.DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered, v4.DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered, v4.DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered, v4.DataObjectV53.Device.Common.CEnumDefine.SendModeType.SMB, v4.DataObjectV53.Device.Common.CEnumDefine.SendModeType.FTP, v4.DataObjectV53.Device.Common.CEnumDefine.SendModeType.WEBDAV
            Case Else
        End Select
        Return ret
    End Function

    ''' <summary>
    ''' D53のCAbbrからV32のCAbbrに変換する
    ''' </summary>
    ''' <param name="source">D53オブジェクト</param>
    ''' <param name="dest">V32オブジェクト</param>
    ''' <returns>V32オブジェクト</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.Address.CAbbr, ByRef dest As v3.DataObjectV32.Device.Address.CAbbr) As v3.DataObjectV32.Device.Address.CAbbr
        'インスタンス未生成なら新規生成
        If (dest Is Nothing) Then dest = New v3.DataObjectV32.Device.Address.CAbbr
        ' Whether dest was just created or handed in, it is filled in place, and the same object
        ' is both returned and visible to the caller through the ByRef parameter.
        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting
            ' ReferLicence is always replaced with a new instance, so any licence data already on
            ' a reused dest is discarded. The other nested objects below are written into whatever
            ' instances dest already holds.
            .ReferLicence = New v3.DataObjectV32.Device.Address.Parameter.CReferLicence
            .ReferLicence.UseReferLicence = "Level" 'v4.DataObjectV53にはUseReferLicenceがないのでV3.xは必ずLevel方式
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0" 'Entry権限の場合Refer権限のコピー先のグループが存在する為

            ' The send settings are copied member by member for every transport (email, FTP, SMB,
            ' box, fax, IP fax, SIP fax, IP address fax, WebDAV), regardless of which SendMode is
            ' active.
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
                    With .WebDavMode
                        .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                        .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                        .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                        .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                        .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                        .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                        .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                    End With
                    ' This AbbrNo belongs to the address info and is separate from the entry's
                    ' top-level AbbrNo set above.
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                End With
            End With

            With .FaxConfiguration
                'NW FAX Model
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                With .FaxCommonMode
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                    With .CommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        ' Line is copied first; the check below then looks at the source's Line
                        ' value, so Line3 and Line4 are still copied into Line.
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line

                        'Line3、Line4が指定されている場合、Noneに変換する
                        If (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") OrElse source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4")) Then
                            .CommLine = "None"
                        End If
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

                '未変更な設定値に関してはそのまま値を返す

                With .IfaxMode
                    With .Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                        With .ResolutionCapability
                            ' The V53 resolution flags are strings and become Booleans here; an
                            ' empty string counts as False.
                            .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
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

            ' The edit flag is mapped last because the V53 and V32 EditFlag enums are different
            ' types.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
        End With   '(dest)

        Return dest

    End Function

    ''' <summary>
    ''' 空文字ならFalse、それ以外はBooleanに変換した値を返す
    ''' </summary>
    ''' <param name="strParam"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' In Visual Basic a Nothing string also compares equal to "", so Nothing yields False as
        ' well.
        If strParam = "" Then
            Return False
        Else
            ' CBool accepts "True"/"False" in any case and numeric text, for example "1" gives
            ' True and "0" gives False; any other text throws InvalidCastException.
            Return CBool(strParam)
        End If
    End Function

    ''' <summary>
    ''' 型変換する(V53toV32)
    ''' </summary>
    ''' <param name="sourceList">D53Collectionオブジェクト</param>
    ''' <returns>V32Collectionオブジェクト</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function Convert(ByVal sourceList As v4.DataObjectV53.Device.Address.CAbbrCollection) As v3.DataObjectV32.Device.Address.CAbbrCollection
        'コレクションオブジェクトの生成
        Dim destList As New v3.DataObjectV32.Device.Address.CAbbrCollection
        ' Unlike CreateCollection there is no send-mode filter, so the output has one entry per
        ' source entry in the same order.
        For Each source As v4.DataObjectV53.Device.Address.CAbbr In sourceList
            destList.Add(Convert(source))
        Next
        Return destList
    End Function

    ''' <summary>
    ''' 型変換する(V53toV32)
    ''' </summary>
    ''' <param name="source">D53オブジェクト</param>
    ''' <returns>V32オブジェクト</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function Convert(ByVal source As v4.DataObjectV53.Device.Address.CAbbr) As v3.DataObjectV32.Device.Address.CAbbr
        'コレクションオブジェクトの生成
        Dim dest As New v3.DataObjectV32.Device.Address.CAbbr
        ' Defaults are set first so any V32 member that the reflection transfer cannot match keeps
        ' a defined value instead of being left unset.
        dest.SetDefault(True)
        '値コピー
        CTransferByReflection.Transfer(source, CObj(dest))
        '編集フラグ変換
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
        ' EditFlag is assigned after the transfer so the mapped value replaces whatever the
        ' reflection copy left there.
        Return dest
    End Function

#End Region
End Class
End Namespace
