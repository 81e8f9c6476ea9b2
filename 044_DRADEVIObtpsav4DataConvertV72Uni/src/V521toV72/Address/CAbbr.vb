' Converts V521 abbreviated-address entries into V72 entries, either one at a time or as whole
' collections. CreateCollection and MoveCollection both leave out entries whose send mode is
' NotRegistered, and they fill V72 objects through ConvertItem, which copies the settings group by
' group. CreateCollection builds new objects, while MoveCollection writes into existing entries of
' a destination list. Convert is a second path: it starts from V72 defaults, copies through
' CTransferByReflection and applies no send-mode filter. Every path ends by setting the V72 edit
' flag from the source's flag through Common.CCommon.GetEditFlag.
Option Strict Off
Imports System.Linq
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine
Imports VOLD = DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address
Imports NEWD = DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address

Namespace V521toV72.Address
    Public Class CAbbr

        ''' <summary>
        ''' コレクションごと変換
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As VOLD.CAbbrCollection) As NEWD.CAbbrCollection

            ' Builds a new list with one newly created V72 entry for each source entry that passes
            ' IsEnableSendMode, in source order. Entries with a NotRegistered send mode are left
            ' out, so the result can be shorter than the source, and an empty source gives an
            ' empty list.
            Dim destCol As New NEWD.CAbbrCollection
            For Each itm As VOLD.CAbbr In sourceList
                If IsEnableSendMode(itm) Then
                    ' Passing Nothing makes ConvertItem create the V72 object itself.
                    destCol.Add(ConvertItem(itm, Nothing))
                End If
            Next
            Return destCol

        End Function

        ''' <summary>
        ''' コレクションごと変換
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <param name="destList">変換後</param>
        ''' <returns>処理件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As VOLD.CAbbrCollection, _
                                              ByRef destList As NEWD.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            Dim objTarget As VOLD.CAbbr
            ' Holds the indices of destination entries that may be overwritten. It stays Nothing
            ' until the first such entry is found, which is why the fill loop below is guarded by
            ' intDestCountLp > 0.
            Dim arrDestIndex() As Integer = Nothing
            ' Counts the slots collected, while intSourceCountLp counts the source entries written
            ' into them and is also the return value.
            Dim intDestCountLp As Integer = 0
            Dim intSourceCountLp As Integer = 0

            With destList
                ' Nothing happens, and 0 is returned, when intStartIndex is not below Count.
                ' For example, a start index of 5 with Count 5 does nothing.
                If intStartIndex < .Count Then
                    ' Collects, in ascending order, the positions from intStartIndex onward whose
                    ' edit flag is Modified or Appended; entries with other flags are not touched.
                    ' Example: with Count 6, start 2 and flags Modified, Registered, Appended,
                    ' Modified at positions 2 to 5, the slots are 2, 4 and 5.
                    For i As Integer = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case EEditFlag.Modified, EEditFlag.Appended
                                ' The array grows by one element per slot, so its length always
                                ' equals intDestCountLp.
                                ReDim Preserve arrDestIndex(intDestCountLp)
                                arrDestIndex(intDestCountLp) = i
                                intDestCountLp = intDestCountLp + 1
                        End Select
                    Next

                    If intDestCountLp > 0 Then
                        ' Walks the source in order and writes each qualifying entry into the next
                        ' free slot. An entry qualifies when its V521 edit flag is Registered,
                        ' Modified or Appended and its send mode is not NotRegistered. Continuing
                        ' the example, five qualifying entries fill slots 2, 4 and 5 with the
                        ' first three and return 3. Two qualifying entries fill slots 2 and 4,
                        ' leave slot 5 as it was, and return 2.
                        For Each objTarget In sourceList
                            Select Case objTarget.EditFlag
                                Case DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV521.Device.Common.CEnumDefine.EEditFlag.Appended
                                    If IsEnableSendMode(objTarget) Then
                                        ' Once every collected slot is filled, the remaining
                                        ' qualifying source entries are not moved. The slot object
                                        ' is not Nothing, so it is filled in place and keeps its
                                        ' position.
                                        If intSourceCountLp >= intDestCountLp Then Exit For
                                        ' ConvertItem also replaces the slot's edit flag with the
                                        ' one derived from this source entry.
                                        ConvertItem(objTarget, .Item(arrDestIndex(intSourceCountLp)))
                                        intSourceCountLp = intSourceCountLp + 1
                                    End If
                            End Select
                        Next
                    End If
                End If

            End With

            ' The number of entries written, never more than the number of collected slots. It is
            ' 0 when the start index is out of range or when there are no slots or no qualifying
            ' source entries.
            Return intSourceCountLp

        End Function

        ''' <summary>
        ''' Fetp Mailの取り扱い有無
        ''' </summary>
        ''' <param name="source">対象データ</param>
        ''' <returns>true:変換必要　false:変換不可</returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As VOLD.CAbbr) As Boolean

            ' Returns False when the send mode is NotRegistered and True for any other value, so
            ' this decides which entries CreateCollection and MoveCollection convert.
            Select Case source.WhatIsMySendMode
                Case DataObjectV521.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case DataObjectV521.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV521.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select

        End Function

        ''' <summary>
        ''' 収集単位テーブルの変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換後</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As VOLD.CAbbr, ByRef dest As NEWD.CAbbr) As NEWD.CAbbr

            ' A caller-supplied object is filled in place and returned. When Nothing is given, a
            ' new object is created and also assigned back through the ByRef parameter.
            If dest Is Nothing Then
                dest = New NEWD.CAbbr
            End If

            ' The nested With blocks below read sub-objects of source and write into sub-objects
            ' of dest, so both must already hold each of them; ReferLicence is the only sub-object
            ' created here.
            With dest

                'Abbrプロパティ
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                'ReferLicence
                .ReferLicence = New NEWD.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                'SendConfiguration
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup

                    'NotificationMode
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        .EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With

                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    'AddressInfo
                    With .AddressInfo
                        ' Settings for every address mode below are copied whatever SendMode
                        ' holds, so an entry keeps data for modes it does not currently use.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        .EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo

                        With .FtpServerMode
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                            ' User names and passwords are assigned exactly as the source holds
                            ' them, with no conversion.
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

                        .FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber

                        .IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo

                        .SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber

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

                        'Require is specified at member vriable of class module.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        ' The S/MIME fields and SmimeData are assigned directly, with no
                        ' conversion.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With

                End With

                'FaxConfiguration
                With .FaxConfiguration

                    'NetworkFaxMode
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    ' FaxCapability is assigned as a whole value, while the other common fax
                    ' settings are copied member by member.
                    With .FaxCommonMode

                        'FaxCapability
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        'CommLine
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With

                        'IsOverSeas
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas

                        'IsECMOFF
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF

                        'IsV34ModemOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        'InOutSide
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With

                        'NumberOfOriginal
                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal

                        'IsCheck
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck

                    End With

                    'FaxSendMode
                    With .FaxSendMode

                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            With .TimeAccessValue
                                ' Hour and Minute are copied separately, with no range check.
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With

                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB 'TxSubject
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD 'TxPassWord

                    End With

                    'Ifax
                    With .IfaxMode.Capability

                        'Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                        With .ResolutionCapability
                            ' The V521 resolution flags are strings and the V72 ones are Boolean,
                            ' so each goes through ChengeBoolean. For example, "" becomes False
                            ' and "True" becomes True.
                            .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                        End With

                        'Paper
                        With .PaperCapability
                            ' Paper width and compression flags are Boolean on both sides and are
                            ' copied unchanged.
                            .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                            .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                            .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                        End With

                        'Compression
                        With .Compression
                            .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                            .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                            .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                            .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                        End With

                    End With

                End With

                ' Assigned last, after all settings. In MoveCollection this replaces whatever flag
                ' the target slot had before.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            ' This is the same object as dest, whether the caller supplied it or it was created
            ' above.
            Return dest

        End Function

        Private Shared Function ChengeBoolean(strParam As String) As Boolean

            ' An empty string gives False, and so does Nothing, because VB string comparison
            ' treats Nothing as equal to "". Any other text goes to CBool, which accepts "True" or
            ' "False" in any case and numeric text (nonzero gives True). Other text, such as
            ' "yes", makes it throw InvalidCastException.
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If

        End Function


        ''' <summary>
        ''' コレクションの変換
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As VOLD.CAbbrCollection) As NEWD.CAbbrCollection

            ' Converts every source entry through the single-entry Convert with no send-mode
            ' filter, so the result always has the same count and order as the source.
            Dim destList As New NEWD.CAbbrCollection

            For Each source As VOLD.CAbbr In sourceList
                destList.Add(Convert(source))
            Next

            Return destList

        End Function

        ''' <summary>
        ''' 変換実装
        ''' </summary>
        ''' <param name="source">変換対象</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As VOLD.CAbbr) As NEWD.CAbbr

            Dim dest As New NEWD.CAbbr
            ' Defaults are set before the transfer, so values the transfer copies replace them and
            ' anything it leaves alone keeps its default.
            dest.SetDefault(True)

            CTransferByReflection.Transfer(source, CObj(dest))

            ' Set after the transfer, so the kept flag is the one from GetEditFlag regardless of
            ' what the transfer wrote.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class
End Namespace
