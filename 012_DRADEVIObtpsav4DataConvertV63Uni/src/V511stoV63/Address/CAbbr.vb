' Converts V511s address book entries (Abbr) into V63 entries. CreateCollection and MoveCollection
' first use IsEnableSendMode to drop entries whose send mode reports NotRegistered, then copy
' fields one by one through ConvertItem. ConvertItem fixes the refer-licence format, resolves the
' ECM/V34 modem flag pair, and turns string resolution flags into Booleans with ChengeBoolean. The
' Convert overloads are a separate route: they convert every entry with no send-mode filter, fill
' a defaulted V63 object through CTransferByReflection, and then set EditFlag. Both routes map the
' edit flag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4

Namespace V511stoV63.Address
''' <summary>
''' Converts address book entries (Abbr) from the V511s data objects to the V63 ones, either into a
''' new list or by overwriting entries already held in a V63 list.
''' </summary>
Public Class CAbbr
    '-- 20110903 第２期モバイルI/F対応 ----------------------------------------
    '自身SendModeがNonのときには無効とする
    ''' <summary>
    ''' 宛先リスト List Abbr変換
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV511s.Device.Address.CAbbrCollection) As DataObjectV63.Device.Address.CAbbrCollection
        ' The result can hold fewer entries than sourceList, because entries that fail the
        ' send-mode check are left out.
        Dim descList As New DataObjectV63.Device.Address.CAbbrCollection()

        For Each source As DataObjectV511s.Device.Address.CAbbr In sourceList
            ' Only an entry whose send mode is NotRegistered fails this check.
            If IsEnableSendMode(source) = True Then
                descList.Add(CAbbr.ConvertItem(source, Nothing))
            Else
                '無効とする
            End If
        Next

        Return descList

    End Function

    '宛先リスト List 上書き変換
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV511s.Device.Address.CAbbrCollection, _
                                          ByRef destList As DataObjectV63.Device.Address.CAbbrCollection, _
                                          ByVal intStartIndex As Integer) As Integer

        ' Overwrites existing V63 entries in place and returns how many were written. Example:
        ' target flags from the start index [Registered, Appended, Modified] give slots {1, 2}.
        ' Source entries [Modified with NotRegistered mode, Appended, Deleted] then put the second
        ' entry into slot 1 and the third into slot 2, so the result is 2.
        Dim len As Integer

        Dim copyIndex() As Integer = Nothing
        Dim listCount As Integer = 0
        Dim j As Integer = 0

        'コピー対象インデックス取得
        If intStartIndex <= destList.Count - 1 Then
            For len = intStartIndex To destList.Count - 1
                ' Here the slots are the Appended or Modified target entries, and their indexes
                ' are kept in ascending order.
                Select Case destList(len).EditFlag
                    Case DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended, _
                         DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Modified

                        '追加
                        ReDim Preserve copyIndex(listCount)
                        copyIndex(listCount) = len

                        listCount += 1

                End Select
            Next

            '上書き対象有り
            If listCount > 0 Then

                For Each source As DataObjectV511s.Device.Address.CAbbr In sourceList
                    Select Case source.EditFlag
                        ' Deleted source entries are converted too, so their mapped edit flag is
                        ' written into the slot they fill.
                        Case DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified, _
                             DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Deleted
                            '変換対象
                            If IsEnableSendMode(source) = True Then
                                ' The slot limit is checked only for source entries that pass both
                                ' checks, so an entry without a valid send mode never uses up a
                                ' slot.
                                If j >= listCount Then Exit For
                                CAbbr.ConvertItem(source, destList(copyIndex(j)))
                                j += 1
                            End If
                    End Select

                Next

            End If
        End If

        ' When there are fewer eligible source entries than slots, the leftover target entries
        ' keep their current contents.
        Return j

    End Function

    ''' <summary>
    ''' SendMode判定
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV511s.Device.Address.CAbbr) As Boolean
        ' Defaults to enabled and is cleared only when WhatIsMySendMode reports NotRegistered.
        Dim result As Boolean = True
        Select Case source.WhatIsMySendMode()
            Case DataObjectV511s.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                 DataObjectV511s.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                 DataObjectV511s.Device.Common.CEnumDefine.SendModeType.NotRegistered      'add 2011/09/02
                result = False
        End Select
        Return result
    End Function
    '----------------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DataObjectV511s.Device.Address.CAbbr, ByRef dest As DataObjectV63.Device.Address.CAbbr) As DataObjectV63.Device.Address.CAbbr

        '*****************************************************************
        'Send設定
        If dest Is Nothing Then
            ' dest is ByRef, so an object created here for a Nothing argument also becomes the
            ' caller's variable.
            dest = New DataObjectV63.Device.Address.CAbbr()
        End If


        ' Apart from ReferLicence, the nested settings are written field by field into the
        ' target's existing sub-objects, so target fields not listed here keep their values.
        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey

            .IsWellUse = source.IsWellUse                          'add 2012/05/30 for convert V36->V34

            .EnableCommunicationSetting = source.EnableCommunicationSetting            '2010.11.25 add by for_bridge_ns

            ' ReferLicence is replaced, not updated: the source level is kept, the mode is fixed
            ' to "Level", and the group number is fixed to "0".
            .ReferLicence = New DataObjectV63.Device.Address.Parameter.CReferLicence()
            ' 2011/11/25 Modify
            ' 送信時に登録元判定と合った書式にする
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

                '2013.01.07 bug ------
                'メール件名の割当を改善
                With .EmailInfo
                    .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                    .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                End With
                '-----bug --------------

                .TargetAddressType = source.SendConfiguration.TargetAddressType

                With .AddressInfo

                    'this data not include abbr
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
                        .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                        .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                        .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                        .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                        .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                    End With

                    '2010.11.25 for_bridge_ns -s
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                    'smimesetting
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                    'smimedata
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    '2010.11.25 for_bridge_ns -e

                End With

            End With

            '*****************************************************************
            'Fax設定
            With .FaxConfiguration
                '2010.05.12 ADD+++++++++++++++++++++++++
                'add NetworkFax<--MFP
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                '------------------------------------------

                With .FaxCommonMode

                    'add M-FAC
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                    'add form V22
                    With .CommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                    End With

                    .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                    .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                    .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                    ' Reads the flags just copied into the target. Example: a source with both ECM
                    ' off and V34 off yields ECM off with V34 back on, so both flags are never
                    ' True together in the result.
                    If .IsV34ModemOFF = True And .IsEcmOFF = True Then
                        .IsV34ModemOFF = False
                    End If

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
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability  'V36(M-FAC 20101012)

                        With .ResolutionCapability
                            ' The source resolution values are strings and are turned into
                            ' Booleans by ChengeBoolean, with an empty value counting as False.
                            .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                        End With
                        'ここまで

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

            '*****************************************************************
            '共通設定
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        End With

        ' When a target was passed in, the same object is returned after its fields are
        ' overwritten.
        Return dest

    End Function


    ''' <summary>
    ''' In Visual Basic, a Nothing string compares equal to "", so both give False. Other values go
    ''' through CBool, which accepts "True" or "False" in any case and numeric text. For example,
    ''' "1" gives True and "0" gives False; any other text raises InvalidCastException.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        '-- 20110817 変更前{true/false}、変更後{0/1} ------------------------
        If strParam = "" Then
            Return False
        Else
            Return CBool(strParam)
        End If
        '--------------------------------------------------------------------
    End Function
    ''' <summary>
    ''' Unlike CreateCollection, every entry is converted here, including ones whose send mode is
    ''' NotRegistered.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As DataObjectV511s.Device.Address.CAbbrCollection) As DataObjectV63.Device.Address.CAbbrCollection
        Dim descList As New DataObjectV63.Device.Address.CAbbrCollection()

        For Each source As DataObjectV511s.Device.Address.CAbbr In sourceList
            descList.Add(CAbbr.Convert(source))
        Next

        Return descList

    End Function


    Public Shared Function Convert(ByVal source As DataObjectV511s.Device.Address.CAbbr) As DataObjectV63.Device.Address.CAbbr

        Dim dest As New DataObjectV63.Device.Address.CAbbr()
        ' Defaults are set first so that members the transfer does not fill keep defined values.
        dest.SetDefault(True)

        CTransferByReflection.Transfer(source, CObj(dest))
        ' EditFlag is set after the transfer so that the mapped V63 flag replaces whatever the
        ' transfer left there.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest

    End Function

End Class
End Namespace
