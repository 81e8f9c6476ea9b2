' Converts V32 abbreviated-dial address entries into V422 entries in one of two ways: it builds a
' new V422 collection from a V32 collection, or it writes V32 entries over selected rows of an
' existing V422 collection. Both collection paths first check each source entry with
' IsEnableSendMode, so entries whose send mode is NotRegistered or Fax are never carried over.
' ConvertItem does the field-by-field copy for one entry; it creates the target when given Nothing
' and otherwise overwrites the object it is handed. All members are Shared and keep no state
' between calls.
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV422

Namespace V32toV422.Address
    Public Class CAbbr
        ''' <summary>
        ''' コレクションの各Itemに変換を行います
        ''' </summary>
        ''' <param name="sourceList">変換元のデータオブジェクト型のコレクション</param>
        ''' <returns>変換後のデータオブジェクト型のコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV32.Device.Address.CAbbrCollection) As Device.Address.CAbbrCollection
            ' The result is always a new collection. An empty source, or one whose entries all
            ' fail the send-mode check, gives an empty collection rather than Nothing.
            Dim destList As New Device.Address.CAbbrCollection()

            For Each item As DataObjectV32.Device.Address.CAbbr In sourceList
                ' Source order is kept: eligible entries are appended in the order the source
                ' enumerates them, and ineligible ones leave no gap.
                If IsEnableSendMode(item) = True Then
                    ' Passing Nothing makes ConvertItem allocate a fresh V422 entry for each item,
                    ' so the new collection shares no entry objects with any other collection.
                    destList.Add(ConvertItem(item, Nothing))
                End If
            Next

            Return destList
        End Function

        ''' <summary>
        ''' コレクションの各Itemに変換を行います
        ''' </summary>
        ''' <param name="sourceList">変換元のデータオブジェクト型のコレクション</param>
        ''' <param name="destList">(変換先のデータオブジェクトのコレクション)</param>
        ''' <param name="intStartIndex">(変換先のコレクションに変換した行数)</param>
        ''' <returns></returns>
        ''' <remarks>destList内でIDSearchKeyで検索し、
        ''' 存在 且つ 変更フラグ=2の場合、searchkeyが一致するものを対象にデータ変換
        ''' 存在 且つ 変更フラグ=4の場合、存在しないので末尾に追加</remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV32.Device.Address.CAbbrCollection, _
                                              ByRef destList As Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' index collects the positions of destination rows that may receive data, and
            ' indexCount is how many it holds. SortTypeCount counts how many of those rows have
            ' been filled so far; it starts at 0 by default and is also the return value.
            Dim i As Integer
            Dim index() As Integer = Nothing
            Dim indexCount As Integer = 0
            Dim SortTypeCount As Integer

            With destList
                ' Nothing is converted unless at least one row lies at or after intStartIndex.
                ' Otherwise the function returns 0.
                If intStartIndex <= .Count - 1 Then
                    '全データ中より、検索条件にあてはまるインデックス（複数）を取得する
                    'intStartIndex -> Count - 1 -> (i)
                    For i = intStartIndex To .Count - 1
                        '変更フラグをもとに比較行を選択する
                        '追加・・・・追加行のデータを取得
                        '変更・・・・条件に一致するデータを取得 存在・・・SearchKeyで比較
                        '何もしない（変更フラグ0,1,3）
                        Select Case .Item(i).EditFlag
                            Case Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The array grows by one slot per matching row. ReDim Preserve
                                ' keeps the positions already recorded, which stay in ascending
                                ' row order.
                                ReDim Preserve index(indexCount)
                                index(indexCount) = i
                                indexCount += 1
                            Case Device.Common.CEnumDefine.EEditFlag.Appended
                                ReDim Preserve index(indexCount)
                                index(indexCount) = i
                                indexCount += 1
                            ' Rows with any other edit flag are never recorded, so they are never
                            ' overwritten.
                            Case Else
                        End Select
                    Next

                    ' When no row qualifies, the source list is not read at all and the function
                    ' returns 0.
                    If indexCount > 0 Then
                        ' Pairing is by position, not by key: the n-th qualifying source item is
                        ' written into the n-th recorded row. Example: take intStartIndex 2, with
                        ' rows 2 to 4 flagged Modified, other, Appended; index becomes {2, 4}.
                        ' Take source items A (Registered, non-Fax mode), B (Appended, Fax), C
                        ' (Appended, non-Fax) and D (Deleted, non-Fax). A goes into row 2 and B is
                        ' skipped by the send-mode check. C goes into row 4, D is dropped because
                        ' both rows are used, and the result is 2.
                        For Each item As DataObjectV32.Device.Address.CAbbr In sourceList
                            Select Case item.EditFlag
                                ' Source items with any other V32 edit flag are skipped and do not
                                ' use up a destination row.
                                Case DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' The count check stops conversion once every recorded row has
                                    ' been used, so index is never read past its last element.
                                    If IsEnableSendMode(item) = True AndAlso SortTypeCount < indexCount Then
                                        ' Eligible items that remain after every recorded row is
                                        ' used are not converted.
                                        ConvertItem(item, .Item(index(SortTypeCount)))
                                        ' The counter advances only after a row is written, so it
                                        ' always equals the number of rows overwritten. Because
                                        ' the destination row is not Nothing, ConvertItem
                                        ' overwrites its fields, including EditFlag, which then
                                        ' takes the value mapped from the source item.
                                        SortTypeCount += 1
                                    End If
                            End Select
                        Next
                    End If
                End If

            End With

            ' The returned count tells the caller how many destination rows were replaced. It is 0
            ' when intStartIndex is past the last row or when no row qualifies.
            Return SortTypeCount
        End Function


        ''' <summary>
        ''' V4の機能に存在するsendModeならばTrue
        ''' </summary>
        ''' <param name="source">変換元のデータオブジェクト</param>
        ''' <returns>V4の機能に存在するsendModeならばTrue</returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV32.Device.Address.CAbbr) As Boolean
            ' The send mode is read from the V32 entry. NotRegistered and Fax return False, which
            ' makes CreateCollection and MoveCollection skip the entry; every other send mode
            ' returns True.
            Select Case source.WhatIsMySendMode()
                Case DataObjectV32.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV32.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV32.Device.Common.CEnumDefine.SendModeType.Fax
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        '''ダイアラー情報の変換を行います
        ''' </summary>
        ''' <param name="source">変換元のデータオブジェクト</param>
        ''' <param name="dest">変換先のデータオブジェクト</param>
        ''' <returns>変換後のデータオブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV32.Device.Address.CAbbr, _
                                           ByRef dest As Device.Address.CAbbr) As Device.Address.CAbbr

            ' dest is ByRef, so when Nothing is passed in a variable, the caller's variable also
            ' receives the new object; the same object is returned as well.
            If dest Is Nothing Then
                dest = New Device.Address.CAbbr()
            End If

            With dest
                '項目
                ' ・AbbrNo
                ' ・Name
                ' ・IsWellUse
                ' ・SearchKey
                ' ・EditFlag 

                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is always replaced with a new object. UseReferLicence is fixed to
                ' "Level" and ReferGroupNo to "0", and only ReferPossibleLevel comes from the
                ' source, so any licence settings already on dest are discarded.
                .ReferLicence = New Device.Address.Parameter.CReferLicence()
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' Unlike ReferLicence, the nested groups from here on are not created. Each With
                ' writes into the sub-object dest already holds, so those sub-objects, and the
                ' matching ones on source, must not be Nothing or a NullReferenceException is
                ' raised.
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

                        ' Inside the AddressInfo block, AbbrNo and GroupAbbrNo belong to the
                        ' address info and are separate from the entry-level AbbrNo set at the
                        ' top.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        ' SmimeSetting is filled field by field into dest's existing object, while
                        ' SmimeData is assigned as a single value.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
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
                            ' The Ifax capability and resolution values go through
                            ' Common.CCommon.ChengeBoolean before being stored in the Is-prefixed
                            ' members. The paper and compression flags below are assigned
                            ' directly.
                            .IsIfaxCapability = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.IfaxCapability)

                            With .ResolutionCapability
                                .IsResol200_100 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = Common.CCommon.ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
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

                ' EditFlag is translated with Common.CCommon.GetEditFlag rather than copied,
                ' because the V32 and V422 edit-flag enumerations are separate types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With

            ' After the call, the returned object is the same instance as dest, so callers may use
            ' either.
            Return dest

        End Function

    End Class

End Namespace
