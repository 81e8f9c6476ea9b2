' Converts address-book abbreviation entries from V53 to V52 data objects by two routes.
' CreateCollection and MoveCollection use the field-by-field ConvertItem and skip entries whose
' send mode is Ifax, None or SipFax. MoveCollection fills existing destination slots flagged
' Appended or Deleted and keeps each slot's own AbbrNo. Convert, for a whole collection or a
' single entry, instead starts from a defaulted V52 object, copies members through
' CTransferByReflection and applies no send-mode filter. Every route maps the edit flag through
' the shared CCommon helper.
#Region " Option Definitions "
Option Strict On
Option Explicit On
#End Region
Imports UnityV53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports UnityV52 = DRADEVIO.bt.psa.v4.DataObjectV52.Device

Namespace V53toV52.Address

    ''' <summary>
    '''アドレス一覧
    ''' </summary>
    '''<remarks>
    ''' <para>改訂履歴</para>
    ''' <para>Rev x.xx  Date : yyyy/mm/dd          </para>
    ''' <para>[description]                        </para>
    ''' </remarks>
    Public Class CAbbr
#Region " Implements or Inherits "
#End Region

#Region " Defienes "
#End Region

#Region " Shared Methods "
        ''' <summary>
        '''CAbbrCollectionインスタンスに変換する
        ''' </summary>
        ''' <returns>CAbbrCollectionインスタンス</returns>
        Public Shared Function CreateCollection(ByVal sourceList As UnityV53.Address.CAbbrCollection) As UnityV52.Address.CAbbrCollection

            ' Entries rejected by IsEnableSendMode are dropped, so the result can be shorter than
            ' sourceList; the rest keep their order and each gets a new V52 object.
            Dim destList As New UnityV52.Address.CAbbrCollection
            For Each Source As UnityV53.Address.CAbbr In sourceList
                If IsEnableSendMode(Source) Then
                    destList.Add(ConvertItem(Source, Nothing))
                End If
            Next
            Return destList
        End Function

        ''' <summary>
        '''Abbr情報の移動
        ''' </summary>
        ''' <returns>移動したAbbr情報の件数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As UnityV53.Address.CAbbrCollection, _
                                              ByRef destList As UnityV52.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' Number of destination slots collected for reuse.
            Dim enableProgConIndexCount As Integer = 0
            ' Destination indexes that may be overwritten; grown one element at a time with ReDim
            ' Preserve, so once it exists its length equals enableProgConIndexCount.
            Dim enableProgConIndexList As Integer() = Nothing
            ' Number of slots filled so far; it is also the position in enableProgConIndexList of
            ' the next slot, and the return value.
            Dim moveCount As Integer = 0

            Dim index As Integer
            ' Nothing is moved and 0 is returned unless intStartIndex is at most the last index of
            ' destList.
            If intStartIndex < destList.Count Then
                For index = intStartIndex To destList.Count - 1
                    ' Only slots flagged Appended or Deleted are reused; entries with any other
                    ' flag are left untouched.
                    Select Case destList(index).EditFlag
                        Case UnityV52.Common.CEnumDefine.EEditFlag.Appended _
                            , UnityV52.Common.CEnumDefine.EEditFlag.Deleted

                            ReDim Preserve enableProgConIndexList(enableProgConIndexCount)
                            enableProgConIndexList(enableProgConIndexCount) = index
                            enableProgConIndexCount += 1

                    End Select
                Next

                ' Example: from intStartIndex 3, flags Deleted, Registered, Appended at indexes 3
                ' to 5 give slots {3, 5}. Sources Modified (accepted mode), Appended (Ifax mode)
                ' and Registered (accepted mode) then put the first into slot 3 and the third into
                ' slot 5, each keeping the slot's AbbrNo, and 2 is returned.
                If enableProgConIndexCount > 0 Then
                    For Each Source As UnityV53.Address.CAbbr In sourceList
                        ' A source counts only if it is Appended, Registered or Modified and its
                        ' send mode is accepted; other flags and rejected modes are skipped
                        ' without using a slot.
                        Select Case Source.EditFlag
                            Case UnityV53.Common.CEnumDefine.EEditFlag.Appended _
                                , UnityV53.Common.CEnumDefine.EEditFlag.Registered _
                                , UnityV53.Common.CEnumDefine.EEditFlag.Modified

                                If IsEnableSendMode(Source) Then
                                    ' Each moved entry goes into the next collected slot, in
                                    ' order. Once every slot is filled, the loop stops and the
                                    ' remaining eligible sources are not moved.
                                    If moveCount >= enableProgConIndexCount Then Exit For
                                    ' ConvertItem overwrites AbbrNo with the source number, so the
                                    ' slot's own number is saved here and written back afterwards;
                                    ' the position keeps its number and only its content changes.
                                    Dim strAbbrNo As String = destList(enableProgConIndexList(moveCount)).AbbrNo
                                    ConvertItem(Source, _
                                                destList( _
                                                   enableProgConIndexList(moveCount)))
                                    destList(enableProgConIndexList(moveCount)).AbbrNo = strAbbrNo

                                    moveCount += 1
                                End If
                        End Select
                    Next
                End If
            End If

            Return moveCount
        End Function


#Region " ConvertItem "
        ''' <summary>
        '''Abbr情報の移動が可能か判断
        ''' </summary>
        ''' <returns>移動可能ならTrue</returns>
        Private Shared Function IsEnableSendMode(ByVal source As UnityV53.Address.CAbbr) As Boolean
            ' Entries in Ifax or SipFax mode, or with no send mode, are kept out of the lists
            ' built by CreateCollection and MoveCollection; every other mode is let through.
            Select Case source.WhatIsMySendMode()
                Case UnityV53.Common.CEnumDefine.SendModeType.Ifax, _
                    UnityV53.Common.CEnumDefine.SendModeType.None, _
                    UnityV53.Common.CEnumDefine.SendModeType.SipFax
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        '''Abbr情報を設定する
        ''' </summary>
        ''' <param name="source">移動元のAbbr情報</param>
        ''' <param name="dest">移動先のAbbr情報</param>
        ''' <returns>設定後のAbbr情報</returns>
        Public Shared Function ConvertItem(ByVal source As UnityV53.Address.CAbbr, ByRef dest As UnityV52.Address.CAbbr) As UnityV52.Address.CAbbr
            ' With a Nothing dest a new V52 entry is built and, because dest is ByRef, also stored
            ' in the caller's variable; otherwise the given entry is filled in place.
            If (dest Is Nothing) Then dest = New UnityV52.Address.CAbbr

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                '「UMpj22006-爾後課題対応 No.29 連携ツール フルIF対応」
                .IsWellUse = source.IsWellUse

                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' The reference licence is replaced by a new object set to level-based reference
                ' with group "0". Only the possible level comes from the source; nothing else from
                ' the source licence is carried over.
                .ReferLicence = New UnityV52.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' The nested blocks below copy member by member into the sub-objects already on
                ' dest, so each nested source and destination part is expected to exist.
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
                        ' The send mode and the settings of every mode, Ifax and SipFax included,
                        ' are copied, so a direct call keeps them even though the collection
                        ' methods filter those modes out.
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
                        ' This AddressInfo AbbrNo is separate from the entry's own AbbrNo;
                        ' MoveCollection restores only the entry-level number, so this one takes
                        ' the source value.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With


                ' Fax settings are copied member by member; only the Ifax resolution flags need a
                ' type conversion.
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
                                ' The V53 resolution flags are strings while the V52 ones are
                                ' Boolean; ChengeBoolean turns an empty string into False and
                                ' otherwise parses the text.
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

                ' The flag is mapped to the V52 enumeration last, after all content has been
                ' written.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Example: "" gives False, "True" gives True, "0" gives False and "1" gives True. Because
        ''' VB compares a Nothing string as equal to "", Nothing also gives False; other text that
        ''' CBool cannot read raises InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            End If

            Return CBool(strParam)

        End Function

#End Region
#End Region

#Region " Methods "
        ''' <summary>
        '''UnityV53のCAbbrCollectionから
        '''UnityV52へ変換する
        ''' </summary>
        ''' <param name="sourceList">移行元のCAbbrCollection</param>
        ''' <returns>UnityV52用のCAbbrCollection</returns>
        Public Shared Function Convert(ByVal sourceList As UnityV53.Address.CAbbrCollection) As UnityV52.Address.CAbbrCollection
            ' Unlike CreateCollection, every entry is converted, including those in Ifax, SipFax
            ' or no send mode, and each one goes through the reflection-based single-item Convert.
            Dim destinationList As New UnityV52.Address.CAbbrCollection

            For Each source As UnityV53.Address.CAbbr In sourceList
                destinationList.Add(Convert(source))
            Next

            Return destinationList
        End Function
        ''' <summary>
        ''' UnityV53のCAbbrインスタンスから
        ''' UnityV52のCAbbrインスタンスに変換する
        ''' </summary>
        ''' <param name="source">移行元のCAbbrインスタンス</param>
        ''' <returns>UnityV52用のCAbbrインスタンス</returns>
        Public Shared Function Convert(ByVal source As UnityV53.Address.CAbbr) As UnityV52.Address.CAbbr
            Dim dest As New UnityV52.Address.CAbbr
            ' Defaults are applied before the transfer, so the copied values are written on top of
            ' them rather than reset by them.
            dest.SetDefault(True)
            ' destObj refers to the same instance as dest, so values the transfer writes into that
            ' instance are visible through dest, which receives the edit flag and is returned.
            Dim destObj As Object = dest
            CTransferByReflection.Transfer(source, destObj)

            '編集フラグ
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
#End Region

    End Class

End Namespace
