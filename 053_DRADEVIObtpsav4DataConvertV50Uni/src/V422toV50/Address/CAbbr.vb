' Converts V422 one-touch address entries (CAbbr) to V50 in three ways. CreateCollection builds a
' new collection holding only entries that pass IsEnableSendMode. MoveCollection writes eligible
' entries into existing V50 rows flagged Appended or Modified. Convert copies every entry by
' reflection onto a defaulted object. CreateCollection and MoveCollection both map fields through
' ConvertItem, which names each copied field, fixes the refer licence to level-only and turns the
' iFax resolution strings into Booleans with ChengeBoolean. Every path ends by mapping EditFlag
' through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V422toV50.Common
Imports V422 = DRADEVIO.bt.psa.v4.DataObjectV422
Imports V50 = DRADEVIO.bt.psa.v4.DataObjectV50


Namespace V422toV50.Address
''' <summary>
''' Holds only Shared members and no fields, so its methods need no instance and keep no state
''' between calls.
''' </summary>
Public Class CAbbr

    'コレクションデータ変換処理I/F
    Public Shared Function CreateCollection(ByVal sourceList As V422.Device.Address.CAbbrCollection) As V50.Device.Address.CAbbrCollection
        ' Output keeps source order, and ineligible entries are dropped rather than left as gaps.
        ' For example, three sources with the second at SendModeType.None give two outputs, so
        ' output indexes can differ from source indexes.
        Dim destList As New V50.Device.Address.CAbbrCollection
        For Each source As V422.Device.Address.CAbbr In sourceList
            'ワンタッチ送信先：宛先情報かつ不明なSendMode
            'ワンタッチ送信先：SendMode＝Disable以外
            If IsEnableSendMode(source) = True Then
                ' Passing Nothing makes ConvertItem allocate a fresh V50 CAbbr for each entry, so
                ' no two output rows share an object.
                destList.Add(ConvertItem(source, Nothing))
            End If
        Next
        Return destList
    End Function


    'データ変換処理（内部メソッド）
    Public Shared Function MoveCollection(ByVal sourceList As V422.Device.Address.CAbbrCollection, ByRef destList As V50.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        ' Fills rows that already exist in destList instead of adding rows. Rows from
        ' intStartIndex onward flagged Add or Replace are collected in order, then each eligible
        ' source entry overwrites the next collected row. Returns the number of rows filled. That
        ' is 0 when no row qualifies or intStartIndex is not below destList.Count.
        Dim ii As Integer
        ' Holds the destList indexes of the rows to overwrite. It starts as Nothing and grows one
        ' slot per match, so it stays Nothing when no row qualifies.
        Dim addList As Integer()
        Dim addCnt As Integer = 0
        ' Counts the rows filled so far, is also the next slot of addList to use, and becomes the
        ' return value.
        Dim destIndex As Integer = 0
        'データ変換処理（内部メソッド）
        If intStartIndex < destList.Count Then
            '編集フラグが新規追加もしくは置換の行を検索
            For ii = intStartIndex To destList.Count - 1
                ' Example: with five rows, intStartIndex 2, and rows 2 and 4 flagged Appended and
                ' Modified, addList becomes {2, 4} and addCnt 2. Rows 0 and 1 are never examined,
                ' and rows with any other flag are skipped.
                Select Case destList(ii).EditFlag
                    Case V50.Device.Common.CEnumDefine.EEditFlag.Appended
                        ' ReDim Preserve keeps the indexes already stored while adding one slot,
                        ' so addList(addCnt) exists before it is written.
                        ReDim Preserve addList(addCnt)
                        addList(addCnt) = ii
                        addCnt += 1
                    Case V50.Device.Common.CEnumDefine.EEditFlag.Modified
                        ReDim Preserve addList(addCnt)
                        addList(addCnt) = ii
                        addCnt += 1
                End Select
            Next
            '追加情報が存在する場合、追加データの編集
            If addCnt > 0 Then
                ' Matching is by position, not by AbbrNo: the n-th eligible source entry goes into
                ' the n-th collected row. Delete entries, entries with unlisted flags and entries
                ' failing IsEnableSendMode use up no row. Eligible entries beyond the collected
                ' rows are not moved.
                For Each source As V422.Device.Address.CAbbr In sourceList
                    ' Stops once each collected row has been filled, so at most addCnt entries are
                    ' converted; going on would index past the end of addList.
                    If destIndex >= addCnt Then Exit For
                    ' Continuing the example, sources flagged Deleted, Registered, Appended with
                    ' send mode None, Modified and Registered put the second entry into row 2 and
                    ' the fourth into row 4. The loop then exits before the fifth, and 2 is
                    ' returned.
                    Select Case source.EditFlag
                        Case V422.Device.Common.CEnumDefine.EEditFlag.Appended
                            If IsEnableSendMode(source) = True Then
                                ' dest is an existing row, so ConvertItem overwrites its fields in
                                ' place instead of allocating. Any field ConvertItem does not
                                ' assign keeps the row's previous value.
                                ConvertItem(source, destList(addList(destIndex)))
                                destIndex += 1
                            End If
                        Case V422.Device.Common.CEnumDefine.EEditFlag.Deleted
                            'イベントが削除の時はデータ追加の必要なし
                        Case V422.Device.Common.CEnumDefine.EEditFlag.Registered
                            If IsEnableSendMode(source) = True Then
                                ConvertItem(source, destList(addList(destIndex)))
                                destIndex += 1
                            End If
                        Case V422.Device.Common.CEnumDefine.EEditFlag.Modified
                            If IsEnableSendMode(source) = True Then
                                ConvertItem(source, destList(addList(destIndex)))
                                destIndex += 1
                            End If
                    End Select
                Next
            End If
        End If
        ' When eligible sources run out first, collected rows from addList(destIndex) onward keep
        ' their previous contents untouched.
        Return destIndex
    End Function

    ''' <summary>
    ''' Shared filter for CreateCollection and MoveCollection; Convert does not use it. Only a
    ''' WhatIsMySendMode result of SendModeType.None excludes an entry, and any other mode makes it
    ''' eligible.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As V422.Device.Address.CAbbr) As Boolean
        'ワンタッチ送信先：SendMode＝Disable以外
        Dim resultFlag As Boolean
        Select Case source.WhatIsMySendMode()
            Case V422.Device.Common.CEnumDefine.SendModeType.None
                'Disabieの場合、宛先種類属性なしのデータなので変換対象外とする
                resultFlag = False
            Case V422.Device.Common.CEnumDefine.SendModeType.None
                resultFlag = False
            Case V422.Device.Common.CEnumDefine.SendModeType.None
                resultFlag = False
            Case Else
                'それ以外：宛先情報なので変換対象
                resultFlag = True
        End Select
        Return resultFlag
    End Function

    'データ変換処理（共通化）
    Public Shared Function ConvertItem(ByVal source As V422.Device.Address.CAbbr, ByRef dest As V50.Device.Address.CAbbr) As V50.Device.Address.CAbbr




        ' dest is ByRef. When it is Nothing, a new V50 CAbbr is created, written back to the
        ' caller's variable and returned. Otherwise the caller's object is filled in place and
        ' that same reference is returned.
        If dest Is Nothing Then
            dest = New V50.Device.Address.CAbbr
        End If
        ' Only the fields assigned below are copied, into dest's existing nested objects such as
        ' SendConfiguration and FaxConfiguration. Nested fields not named here keep whatever dest
        ' already held.
        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            ' A new ReferLicence replaces dest's, so an existing row loses its earlier
            ' refer-licence data. UseReferLicence is then fixed to "Level" and ReferGroupNo to
            ' "0", and only ReferPossibleLevel comes from the source.
            .ReferLicence = New V50.Device.Address.Parameter.CReferLicence
            ' V422->V50 convert ReferLicence is only Level 
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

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


                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                    ' S/MIME setting fields are assigned one by one into dest's SmimeSetting,
                    ' while SmimeData is assigned as a single value.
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
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                        With .ResolutionCapability
                            ' The V422 resolution flags are strings and the V50 ones are Boolean,
                            ' so each goes through ChengeBoolean, where an empty string becomes
                            ' False.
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
            ' Set last through CCommon.GetEditFlag because the two versions use separate EEditFlag
            ' enums.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
        End With
        Return dest
    End Function


    ''' <summary>
    ''' An empty string, or Nothing, which VB's = treats as equal to "", gives False. Other text
    ''' goes through VB's String-to-Boolean conversion: "True" and "False" parse regardless of case,
    ''' numeric text gives True unless it is zero, and anything else throws InvalidCastException.
    ''' </summary>
    Private Shared Function ChengeBoolean(strParam As String) As Boolean
        If strParam = "" Then
            Return False
        Else
            Return CType(strParam, Boolean)
        End If
    End Function

    ''' <summary>
    ''' Unlike CreateCollection, converts every entry with no send-mode filter, so output count
    ''' equals input count and order is kept. Each item goes through the single-entry Convert below,
    ''' not ConvertItem.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As V422.Device.Address.CAbbrCollection) As V50.Device.Address.CAbbrCollection

        Dim destList As New V50.Device.Address.CAbbrCollection

        For Each source As V422.Device.Address.CAbbr In sourceList

            destList.Add(Convert(source))

        Next

        Return destList

    End Function


    Public Shared Function Convert(ByVal source As V422.Device.Address.CAbbr) As V50.Device.Address.CAbbr

        Dim dest As New V50.Device.Address.CAbbr
        ' Defaults are set first so any V50 property the reflection transfer does not fill keeps
        ' its default value.
        dest.SetDefault(True)

        CTransferByReflection.Transfer(source, CObj(dest))
        ' Set after the transfer so the mapped value replaces anything the transfer left in
        ' EditFlag.
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function

End Class
End Namespace
