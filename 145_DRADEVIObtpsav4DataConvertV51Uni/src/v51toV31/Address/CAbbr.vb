' Converts v5.1 address abbreviation entries into v3.1 entries, either as new collections or by
' overwriting slots of an existing v3.1 collection. CreateCollection and MoveCollection both skip
' sources whose send mode is None, using IsEnableSendMode. They pass each kept source to
' ConvertItem, which copies the nested send, fax and I-Fax settings field by field. Convert
' instead keeps every source, seeds defaults and lets reflection move the properties. Every path
' ends by mapping the edit flag through CCommon.GetEditFlag.
Imports System

Imports DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.v51toV31.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV51
Imports DRADEVIO.bt.psa.v3.DataObjectV31


Namespace v51toV31.Address
    Public Class CAbbr
        ''' <summary>
        ''' コレクション変換
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection

            ' Because sources with a None send mode are left out, the result can be shorter than
            ' sourceList, and its items keep the source order. An empty sourceList gives an empty
            ' collection.
            Dim destList As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection

            For Each source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(source) Then  'v5.0 Send mode check.
                    ' Passing Nothing as dest makes ConvertItem build a fresh v3.1 entry, which is
                    ' then appended.
                    destList.Add(ConvertItem(source, Nothing))
                End If
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Overwrites existing v3.1 entries in place instead of appending. It first records, in
        ''' ascending order, the positions from intStartIndex onward whose edit flag is Registered
        ''' or Modified. It then fills those positions in order with converted sources that are
        ''' Appended, Registered or Modified and whose send mode is not None. It returns how many
        ''' positions were written, never more than were recorded. Example: flags [Deleted,
        ''' Registered, NotRegistered, Modified] with start 0 record positions 1 and 3. Two
        ''' qualifying sources go to 1 and then 3, and 2 is returned.
        ''' </summary>
        Public Shared Overloads Function MoveCollection _
            (ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbrCollection, _
             ByRef destList As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection, _
             ByVal intStartIndex As Integer) As Integer

            ' arrIndex stays Nothing until the first matching position is found. count is both its
            ' length and the number of writable slots, and MoveCount is the next slot to fill.
            Dim arrIndex() As Integer = Nothing
            Dim MoveCount As Integer = 0
            Dim count As Integer = 0

            With destList
                ' When intStartIndex is beyond .Count - 1, nothing is scanned and 0 is
                ' returned. Example: with Count 5 and start 5, the result is 0.
                If intStartIndex <= .Count - 1 Then
                    Dim i As Integer

                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The array grows by one element per match, so positions stay in
                                ' scan order.
                                ReDim Preserve arrIndex(count)
                                arrIndex(count) = i
                                count += 1
                        End Select
                    Next

                    ' When no Registered or Modified position was found, sourceList is never read
                    ' and 0 is returned.
                    If count > 0 Then
                        For Each source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbr In sourceList
                            Select Case source.EditFlag
                                Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Deleted and NotRegistered sources never take a slot. A
                                    ' source with a None send mode does not use one up either, so
                                    ' the next qualifying source goes into that slot instead.
                                    If IsEnableSendMode(source) AndAlso MoveCount < count Then  'v5.0 Send mode check.
                                        ' Qualifying sources beyond the slots are not written.
                                        ' Example: with slots at 2 and 4, a third qualifying
                                        ' source is skipped.
                                        ConvertItem(source, .Item(arrIndex(MoveCount)))
                                        MoveCount += 1
                                    End If
                            End Select

                        Next
                    End If
                End If
            End With
            Return MoveCount
        End Function


        ' v5.0 Send mode check
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbr) As Boolean
            Dim ret As Boolean = False
            ' Returns False when the v5.1 entry reports a None send mode and True for every other
            ' send mode. Both CreateCollection and MoveCollection rely on it to decide which
            ' entries are kept.
            Select Case source.WhatIsMySendMode()
                Case DataObjectV51.Device.Common.CEnumDefine.SendModeType.None, DataObjectV51.Device.Common.CEnumDefine.SendModeType.None, DataObjectV51.Device.Common.CEnumDefine.SendModeType.None
                    ret = False
                Case DataObjectV51.Device.Common.CEnumDefine.SendModeType.None
                    ret = False  'CR-0253
                Case Else
                    ret = True
            End Select
            Return ret
        End Function

        ''' <summary>
        ''' Copies a v5.1 entry onto a v3.1 entry and returns that entry. When dest is Nothing, a
        ''' new one is created, and because dest is ByRef the caller's variable then refers to it as
        ''' well. Source sub-objects such as SendConfiguration, FaxConfiguration and ReferLicence
        ''' are read directly, so a Nothing among them raises a NullReferenceException partway
        ''' through the copy. In that case the fields already assigned stay written on dest.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbr, _
                                           ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr) _
                                As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr


            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr
            End If

            With dest

                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is replaced by a new object on each call, so licence values already
                ' held by a reused dest are discarded. Only ReferPossibleLevel comes from the
                ' source; the other two properties get fixed values.
                .ReferLicence = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level" 'v5.0 reviCode Propertyのデフォルト値 in submethod BUG#628 [Json Convert Porgram]
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"               'v5.0 reviCode Propertyのデフォルト値 in submethod BUG#628 [Json Convert Porgram]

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

                        'Email
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

                        'FTP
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

                        'SMB
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With

                        'BOX
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        'Fax
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With

                        'I-Fax
                        '②5.0→仕様書←3.1へ変換する場合
                        'IFaxInfo（IFAX送信先情報）がI-Fax（FAX送信先情報）にコピーする
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With
                        'SIP-FAX
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With
                        'IPAddressFax

                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        ' These are the AbbrNo and GroupAbbrNo held inside AddressInfo, separate
                        ' from the entry-level AbbrNo copied at the top of the method.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        'SMIME_Id_Add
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

                    'Ifax
                    With .IfaxMode

                        With .Capability

                            'IFaxCapability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                            'ResolutionCapability
                            With .ResolutionCapability

                                ' The v5.1 resolution flags are strings and are turned into
                                ' Booleans by ChengeBoolean. An empty or Nothing string becomes
                                ' False, and text that is neither a Boolean nor a number throws.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)

                            End With

                            'PaperCapability
                            With .PaperCapability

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

                End With

                ' The flag is mapped rather than assigned directly because the v5.1 and v3.1 edit
                ' flag enums are separate types. GetEditFlag returns the v3.1 enum's zero value
                ' for any flag it does not list.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag) ''取り出し元.編集フラグ = 取り出し先.編集フラグ
            End With

            Return dest
        End Function

        ' v5.0 boolean変換用
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In Visual Basic, Nothing also compares equal to "", so both give False. Other text
            ' goes to CBool: "True" or "false" in any letter case and numeric text work, with "0"
            ' giving False and "1" giving True, while text such as "yes" raises an
            ' InvalidCastException.
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

        ''' <summary>
        ''' Unlike CreateCollection, every source is converted, including those with a None send
        ''' mode. Each one goes through the reflection-based overload rather than ConvertItem, and
        ''' the output keeps the source order.
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection

            Dim destList As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbrCollection

            For Each source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbr In sourceList
                destList.Add(Convert(source))
            Next

            Return destList
        End Function

        Public Overloads Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbr) As DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr

            Dim dest As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.Address.CAbbr
            ' Defaults are set before the transfer, so any v3.1 property that the reflection
            ' transfer does not fill keeps its default value.
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))
            ' EditFlag is assigned after the transfer, so the mapped v3.1 value is the one that
            ' remains on dest.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class

End Namespace
