' Converts address-book entries from the V512s data objects into their V54 counterparts, in three
' classes: one for abbreviated entries, one for group entries and one for program keys. For
' abbreviated entries, CreateCollection builds a new list and MoveCollection writes into an
' existing one. Both drop entries whose send mode is Fax, SipFax or Ifax through IsEnableSendMode,
' and both hand each copy to ConvertItem, which fills the V54 object field by field. The Convert
' overloads in the common regions copy every entry without that filter, either by reflection after
' SetDefault(True) or, for groups, field by field. Every path ends by mapping the edit flag
' through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address

Namespace V512stoV54.Address

    ''' <summary>
    ''' 短縮コンバートクラス
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' コレクション変換
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbrCollection) As CAbbrCollection
            ' A fresh list is built on every call and the source collection is only read.
            ' ConvertItem receives Nothing, so it creates each V54 entry itself, and the returned
            ' object is what gets added.
            Dim ReturnCollection As New CAbbrCollection
            For Each Obj As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbr In sourceList
                ' 利用不可の場合はコレクションに追加せず continue
                If IsEnableSendMode(Obj) Then
                    ' Entries with a Fax, SipFax or Ifax send mode never reach this line, so the
                    ' result can be shorter than the source: a source of four entries with one Fax
                    ' entry gives three.
                    ReturnCollection.Add ( _
                        DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V512stoV54.Address.CAbbr.ConvertItem(Obj, Nothing))
                End If
            Next
            Return ReturnCollection
        End Function

        ''' <summary>
        ''' コレクション変換
        ''' </summary>
        Public Shared Function MoveCollection( _
                                        ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbrCollection, _
                                        ByRef destList As CAbbrCollection, _
                                        ByVal intStartIndex As Integer) As Integer

            ' Works in two passes over shared state. The first records in aryIndex the positions
            ' of destination entries flagged Modified or Appended from intStartIndex onward, and
            ' the second overwrites those positions in order with converted source entries. Only
            ' the items inside destList change; the list itself is neither replaced nor resized.
            ' The returned count is the number of slots written, which can be smaller than the
            ' number of slots found.
            Dim i As Integer
            ' intCount counts the slots already written in the second pass and also serves as the
            ' cursor into aryIndex.
            Dim intCount As Integer = 0
            ' Stays Nothing until the first matching slot, then grows by one element per match
            ' through ReDim Preserve, so its length always equals intTransCount.
            Dim aryIndex As Integer() = Nothing
            Dim intTransCount As Integer = 0
            ' destWork refers to the same collection object as destList, so writes through it land
            ' in the caller's list.
            Dim destWork As CAbbrCollection = destList

            ' Nothing is written unless intStartIndex is at most Count - 1, so at least one slot
            ' remains; with 10 slots, a start of 8 scans slots 8 and 9, a start of 9 scans slot 9,
            ' while a start of 10 returns 0.
            If intStartIndex <= destWork.Count - 1 Then
                For i = intStartIndex To destWork.Count - 1
                    ' Registered, Deleted and any other flag are skipped, so only slots the V54
                    ' side marks as edited can receive data.
                    Select Case destWork.Item(i).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified, DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended
                            ReDim Preserve aryIndex(intTransCount)
                            aryIndex(intTransCount) = i
                            intTransCount += 1
                        Case Else
                            Continue For
                    End Select
                Next

                ' With no edited destination slot, the source list is not read at all and 0 is
                ' returned.
                If intTransCount > 0 Then
                    For Each obj As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbr In sourceList
                        ' Source entries flagged Registered, or with any flag outside Appended,
                        ' Deleted and Modified, are passed over without using a slot.
                        Select Case obj.EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Deleted, DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' 利用不可の場合は条件コードが存在しないため continue
                                If IsEnableSendMode(obj) Then
                                    ' Qualifying source entries fill the collected slots in order,
                                    ' so the first goes to the slot in aryIndex(0). The move stops
                                    ' once the collected slots are used.
                                    If intCount >= intTransCount Then Exit For
                                    ' Worked example: destination flags Modified, Registered,
                                    ' Appended, Modified at positions 1 to 4 with intStartIndex 1
                                    ' give aryIndex {1, 3, 4}. Take source entries A (Appended,
                                    ' Fax), B (Modified), C (Deleted), D (Registered) and E
                                    ' (Appended), the last four with non-fax send modes. A is
                                    ' skipped by IsEnableSendMode, B goes to slot 1, C to slot 3,
                                    ' D is skipped by its flag, E goes to slot 4, and 3 is
                                    ' returned. The item passed is not Nothing, so ConvertItem
                                    ' fills that existing object.
                                    DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V512stoV54.Address.CAbbr.ConvertItem(obj, destWork.Item(aryIndex(intCount)))
                                    intCount += 1
                                End If
                        End Select
                    Next
                End If
            End If

            ' A result of 0 means intStartIndex was at or past the end, no slot from it was
            ' edited, or no source entry qualified.
            Return intCount
        End Function

        ''' <summary>
        ''' 送信種別が利用可能なものかを返します。
        ''' </summary>
        ''' <returns>送信種別が利用可能な場合 True</returns>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbr) As Boolean
            ' The decision rests only on WhatIsMySendMode: the three fax-type modes give False and
            ' every other value gives True, so exactly these three modes are excluded.
            Dim sendMode As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.SendModeType = source.WhatIsMySendMode
            Select Case sendMode
                Case _
                    DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.SendModeType.Fax, _
                    DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.SendModeType.SipFax, _
                    DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Common.CEnumDefine.SendModeType.Ifax
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' 短縮変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbr, _
                                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbr

            ' ByRef lets a caller that passes a Nothing variable receive the created object. With
            ' a non-Nothing dest, the existing object is updated and any of its fields not
            ' assigned below keep their previous values.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbr

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is rebuilt as a new object. Its use mode and group number are set
                ' to the fixed values "Level" and "0", and only the possible level comes from the
                ' source, whereas the nested objects below are written into rather than replaced.
                .ReferLicence = New Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' Copies the settings of every address kind (e-mail, FTP, SMB, box, fax, Ifax, SIP
                ' fax, IP address fax, WebDAV) whatever SendMode holds, so the V54 entry also
                ' carries the values of the kinds not in use.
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

                        ' EmailMode
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

                        ' FtpServerMode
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

                        ' SmbMode
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With

                        ' BoxMode
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        ' FaxMode
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With

                        ' Ifax
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With

                        ' SIP FAX
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        ' IP ADDRESS FAX
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        ' WebDAV
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With

                        ' The S/MIME setting is copied member by member into dest's existing
                        ' SmimeSetting, while SmimeData is assigned directly from the source.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With

                End With

                ' FaxCommunication
                With .FaxConfiguration.NetworkFaxMode
                    .Model = source.FaxConfiguration.NetworkFaxMode.Model
                End With

                With .FaxConfiguration.FaxCommonMode
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                    With .CommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                    End With
                    .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                    .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                    .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                    ' V34MODEMOFFとECMOFFの両方がONの時正しくコピーされないバグ対応
                    If (.IsV34ModemOFF = True) AndAlso (.IsEcmOFF = True) Then
                        ' When the source has both IsEcmOFF and IsV34ModemOFF set, only ECM off
                        ' survives: True/True becomes IsEcmOFF True and IsV34ModemOFF False, and
                        ' every other combination is copied unchanged.
                        .IsV34ModemOFF = False
                    End If

                    ' Add Start 2011.09.16
                    With .InOutSide
                        .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                        .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                    End With
                    ' Add End 2011.09.16

                    .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                    .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                End With

                With .FaxConfiguration.FaxSendMode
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

                With .FaxConfiguration.IfaxMode
                    With .Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                        ' ResolutionCapability
                        With .ResolutionCapability
                            ' The source resolution flags are strings, turned into Booleans by
                            ' ChengeBoolean, so an empty value reads as not supported.
                            .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                        End With

                        ' PaperCapability
                        With .PaperCapability
                            .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                            .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                            .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                        End With

                        ' Compression
                        With .Compression
                            .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                            .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                            .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                            .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                        End With

                    End With
                End With

                ' Mapped through CCommon.GetEditFlag because the two versions use separate
                ' EEditFlag enumerations; it is set last, so it replaces whatever flag dest held
                ' before.
                .EditFlag = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V512stoV54.Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Converts a textual flag. Nothing or an empty string gives False; any other text goes
        ''' through CType, which accepts True or False in any letter case, or a number where nonzero
        ''' means True, and throws InvalidCastException for anything else.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If (strParam = "") Then
                Return False
            End If

            Return CType(strParam, Boolean)
        End Function

#Region "共通"

        ''' <summary>
        ''' 共通設定用Convert
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbrCollection) As CAbbrCollection
            ' Unlike CreateCollection, no send-mode filter applies here: each source entry becomes
            ' exactly one V54 entry, so the counts match and the order is kept.
            Dim ReturnCollection As New CAbbrCollection
            For Each Obj As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbr In sourceList
                ReturnCollection.Add(Convert(Obj))
            Next
            Return ReturnCollection
        End Function

        ''' <summary>
        ''' 共通設定用Convert
        ''' </summary>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbr
            ' SetDefault(True) runs before the reflective copy, so members the transfer leaves
            ' alone keep their default values. The edit flag is then set explicitly, overriding
            ' whatever the transfer wrote there.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbr
            dest.SetDefault(True)
            ' Only dest is returned, so a change made by the transfer shows up only if it writes
            ' into this instance rather than assigning a new object to objDest.
            Dim objDest As Object = dest
            CTransferByReflection.Transfer(source, objDest)
            'Common
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V512stoV54.Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
#End Region

    End Class

    ''' <summary>
    ''' グループ変換クラス
    ''' </summary>
    Public Class CGroupAbbr

#Region "共通"

        ''' <summary>
        ''' 共通設定用Convert
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CGroupAbbrCollection) As CGroupAbbrCollection
            ' Each group entry is converted on its own, with no filtering and source order kept.
            Dim ReturnCollection As New CGroupAbbrCollection
            For Each Obj As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CGroupAbbr In sourceList
                ReturnCollection.Add(Convert(Obj))
            Next
            Return ReturnCollection
        End Function

        ''' <summary>
        ''' 共通設定用Convert
        ''' </summary>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CGroupAbbr
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CGroupAbbr
            dest.SetDefault(True)

            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup

            'Convert AbbrNoList
            dest.AbbrNoList = New Parameter.CAbbrNoList
            ' The list was just recreated, so members set by SetDefault are discarded and the
            ' result holds exactly the source's strings in order. An empty source list gives an
            ' empty list.
            For Each Obj As String In source.AbbrNoList
                dest.AbbrNoList.Add(Obj)
            Next
            dest.Model = source.Model
            ' All three licence fields come from the source here, unlike CAbbr.ConvertItem, which
            ' fixes the use mode and group number.
            dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
            dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

            'Common
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V512stoV54.Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
#End Region

    End Class

    ''' <summary>
    ''' プログラムキー変換クラス
    ''' </summary>
    Public Class CProgramKey

#Region "共通"

        ''' <summary>
        ''' 共通設定用Convert
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CProgramKeyCollection) As CProgramKeyCollection
            ' Same per-entry mapping as the other Convert overloads, with no filtering and order
            ' kept.
            Dim ReturnCollection As New CProgramKeyCollection
            For Each Obj As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CProgramKey In sourceList
                ReturnCollection.Add(Convert(Obj))
            Next
            Return ReturnCollection
        End Function

        ''' <summary>
        ''' 共通設定用Convert
        ''' </summary>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.CProgramKey) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CProgramKey
            Dim objDest As Object
            ' Follows the pattern of CAbbr.Convert: defaults first, the reflective transfer next,
            ' then the mapped edit flag, which takes precedence over any transferred value.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CProgramKey
            dest.SetDefault(True)
            objDest = dest
            CTransferByReflection.Transfer(source, objDest)
            'Common
            dest.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V512stoV54.Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function
#End Region

    End Class

End Namespace
