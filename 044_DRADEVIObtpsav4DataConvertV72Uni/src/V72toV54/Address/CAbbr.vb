' Converts V72 single-destination address entries to V54 in two styles. CreateCollection and
' MoveCollection copy fields explicitly through ConvertItem and drop entries whose send mode is
' NotRegistered, as decided by IsEnableSendMode. CreateCollection builds a new collection, while
' MoveCollection writes source entries into reusable slots of an existing V54 collection and
' returns how many it wrote. The Convert overloads instead start from defaults, hand each entry to
' CTransferByReflection.Transfer and keep every entry. All paths end by translating the edit flag
' through CCommon.GetEditFlag, and ChengeBoolean turns string resolution flags into Booleans for
' ConvertItem.
Imports DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V72toV54.Common
Namespace V72toV54.Address
''' <summary>
''' Converts single-destination address entries from the V72 format to V54.
''' </summary>
Public Class CAbbr

    ''' <summary>
    ''' コレクションのコピー
    ''' </summary>
    ''' <param name="sourceList">変換元のコレクション</param>
    ''' <returns>変換後のコレクション</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV72.Device.Address.CAbbrCollection) As DataObjectV54.Device.Address.CAbbrCollection

        ' Entries for which IsEnableSendMode is False are left out, so the result can be shorter
        ' than sourceList, while kept entries stay in source order. Each kept entry is built
        ' fresh, because ConvertItem receives Nothing and creates the object itself. ConvertItem
        ' does not call SetDefault, unlike Convert.
        Dim result As New DataObjectV54.Device.Address.CAbbrCollection

        For Each data As DataObjectV72.Device.Address.CAbbr In sourceList
            If IsEnableSendMode(data) = True Then
                result.Add(ConvertItem(data, Nothing))
            End If

        Next


        Return result

    End Function

    ''' <summary>
    ''' コレクションの移動
    ''' </summary>
    ''' <param name="sourceList">変換元のコレクション</param>
    ''' <param name="destList">コピー先のコレクション</param>
    ''' <param name="intStartIndex">開始のインデックス</param>
    ''' <returns>ID変換用のインデックス</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV72.Device.Address.CAbbrCollection, _
                                            ByRef destList As DataObjectV54.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

        ' indexList holds the destination positions that may be overwritten, and index is how many
        ' were found. convertIndex counts the slots filled so far and is also the value returned.
        Dim indexList() As Integer = Nothing ' コピー用のindexのList
        Dim index As Integer = 0 ' コピー用のindexのListの要素数
        Dim convertIndex As Integer = 0 ' 実際にコピーするListの要素数　idの変換に使用 

        ' This only runs when intStartIndex is at most the last index of destList. Otherwise nothing
        ' is copied and 0 is returned.
        If intStartIndex < destList.Count Then
            ' Scans from intStartIndex to the end and records, in ascending order, each slot whose
            ' EditFlag is Deleted or Registered. Example: Count 5, intStartIndex 2 and flags at
            ' positions 2..4 of Deleted, Modified, Registered give indexList {2, 4} and index 2.
            For i As Integer = intStartIndex To (destList.Count - 1)
                If destList(i).EditFlag = DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Deleted OrElse _
                    destList(i).EditFlag = DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Registered Then
                    ' The array grows by one element per match, so its length always equals index.
                    ReDim Preserve indexList(index)
                    indexList(index) = i
                    index += 1
                End If
            Next

            ' With no reusable slot the source list is never read, and 0 is returned.
            If index > 0 Then
                ' Source entries are taken in list order. Only those flagged Registered or
                ' Modified are candidates; any other flag matches no Case and uses no slot.
                For Each sourceItem As DataObjectV72.Device.Address.CAbbr In sourceList
                    Select Case sourceItem.EditFlag
                        Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered, _
                             DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified, _
                             DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Registered
                            ' 送信機能が無効の場合はスキップ
                            If Not IsEnableSendMode(sourceItem) Then
                                ' A skipped entry consumes no slot, so the next eligible entry
                                ' still gets indexList(convertIndex).
                                Continue For
                            End If
                            ' The existing destination object is passed in, so its fields are
                            ' overwritten in place rather than replaced. Once every free slot is
                            ' filled, the remaining eligible entries are not moved.
                            If convertIndex >= index Then Exit For
                            ' The slot's own AbbrNo is saved first because ConvertItem overwrites
                            ' AbbrNo with the source's number. Restoring it afterwards keeps the
                            ' slot's number, while the fields ConvertItem writes come from the
                            ' source.
                            Dim strAbbrNo As String = destList(indexList(convertIndex)).AbbrNo
                            ConvertItem(sourceItem, destList(indexList(convertIndex)))
                            destList(indexList(convertIndex)).AbbrNo = strAbbrNo

                            ' Continuing the example, three eligible source entries fill slots 2
                            ' and 4, the third reaches Exit For, and 2 is returned.
                            convertIndex += 1
                    End Select
                Next

            End If
        End If

        Return convertIndex

    End Function

    ''' <summary>
    ''' Returns False only when WhatIsMySendMode reports NotRegistered, and True for every other
    ''' mode. CreateCollection and MoveCollection use it to drop such entries; Convert does not call
    ''' it.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV72.Device.Address.CAbbr) As Boolean

        Select Case source.WhatIsMySendMode()
            Case DataObjectV72.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                 DataObjectV72.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                 DataObjectV72.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
            Case Else
                Return True
        End Select

    End Function

    ''' <summary>
    ''' 単一コピー
    ''' </summary>
    ''' <param name="source">変換元のオブジェクト</param>
    ''' <param name="dest">コピー先のオブジェクト</param>
    ''' <returns>コピー済のオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.Address.CAbbr, ByRef dest As DataObjectV54.Device.Address.CAbbr) As DataObjectV54.Device.Address.CAbbr

        ' dest is ByRef. When the caller passes Nothing, a new object is created and also handed
        ' back through the argument. When the caller passes an existing object, that object is
        ' updated in place and returned. CreateCollection relies on the first case and
        ' MoveCollection on the second.
        If dest Is Nothing Then
            dest = New DataObjectV54.Device.Address.CAbbr
        End If

        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            ' ReferLicence is always replaced by a new object instead of copied. Only
            ' ReferPossibleLevel comes from the source; UseReferLicence is fixed to "Level" and
            ' ReferGroupNo to "0", whatever the V72 values were. The V54 CGroupAbbr converter, by
            ' contrast, copies all three.
            .ReferLicence = New DataObjectV54.Device.Address.Parameter.CReferLicence
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            ' The nested sections are not recreated; dest's existing sub-objects receive the
            ' values. On a slot reused by MoveCollection, any member not assigned here keeps its
            ' previous value.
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
                    ' These address-level numbers are copied as they are; MoveCollection restores
                    ' only the top-level AbbrNo, not this one.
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
                            ' V72 keeps these resolution flags as strings, while V54 uses
                            ' Booleans. An empty string becomes False.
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

            ' EditFlag is written last. In MoveCollection this means a reused slot takes the
            ' source's translated flag rather than keeping its Deleted or Registered flag.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)
        End With

        Return dest

    End Function

    ''' <summary>
    ''' パラメータのTRUE,FALSEを判定する
    ''' </summary>
    ''' <param name="strParam">チェック文字列</param>
    ''' <returns>判定結果</returns>
    ''' <remarks></remarks>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' In VB a Nothing string also compares equal to "", so a missing or empty flag gives
        ' False. Other values go through CBool, which accepts "True" or "False" in any letter case
        ' and numeric text, where non-zero gives True. Any other text throws InvalidCastException.
        If strParam = "" Then
            Return False
        Else
            Return CBool(strParam)
        End If
    End Function

    ''' <summary>
    ''' コレクションコピー
    ''' </summary>
    ''' <param name="sourceList">変換元のコレクション</param>
    ''' <returns>コピー後のコレクション</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As DataObjectV72.Device.Address.CAbbrCollection) As DataObjectV54.Device.Address.CAbbrCollection

        ' Unlike CreateCollection, this keeps every source entry whatever its send mode and builds
        ' each one through the reflection-based Convert instead of ConvertItem. The two collection
        ' methods can therefore return different counts for the same input.
        Dim result As New DataObjectV54.Device.Address.CAbbrCollection

        For Each data As DataObjectV72.Device.Address.CAbbr In sourceList
            result.Add(Convert(data))
        Next

        Return result

    End Function

    ''' <summary>
    ''' 単一コピー
    ''' </summary>
    ''' <param name="source">変換元のオブジェクト</param>
    ''' <returns>変換後のオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As DataObjectV72.Device.Address.CAbbr) As DataObjectV54.Device.Address.CAbbr

        ' SetDefault(True) runs first so that members the transfer does not write keep their
        ' default values. EditFlag is assigned after the transfer, so the translated V72 flag is
        ' the final value. CObj passes the result as Object.
        Dim result As New DataObjectV54.Device.Address.CAbbr
        result.SetDefault(True)

        CTransferByReflection.Transfer(source, CObj(result))

        result.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return result

    End Function

End Class
End Namespace
