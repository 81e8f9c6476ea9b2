' Converts current address-book abbreviation entries from the DataObjectV55 model to the
' DataObjectV421 model. CreateCollection and MoveCollection both pass source entries through
' IsEnableSendMode and fill each destination entry with ConvertItem, which copies the send, FAX
' and IFAX settings member by member. CreateCollection builds a fresh collection, while
' MoveCollection overwrites existing destination entries flagged Appended or Modified. The Convert
' overloads take a separate path with no send-mode filter, copying by reflection instead. In every
' path the edit flag is set last through CCommon.GetEditFlag, because the two models use different
' edit-flag enums.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV421.Common

Namespace V55toV421.Address
'**************************************************
'*カレントアドレス帳ー略表データ
'**************************************************
Public Class CAbbr
    '----------------V4.4.2.0 新機能 Start----------------'
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV55.Device.Address.CAbbrCollection) As DataObjectV421.Device.Address.CAbbrCollection

        ' Entries that IsEnableSendMode rejects are dropped, so the result can be shorter than
        ' sourceList and its positions need not match the source. An empty source gives an empty
        ' collection.
        Dim destList As New DataObjectV421.Device.Address.CAbbrCollection

        For Each item As DataObjectV55.Device.Address.CAbbr In sourceList
            If IsEnableSendMode(item) Then
                ' Passing Nothing makes ConvertItem allocate a new V421 entry, and that new entry
                ' is what gets added.
                destList.Add(ConvertItem(item, Nothing))
            End If
        Next
        Return destList
    End Function

    ''' <summary>
    ''' Overwrites, in order, the destination entries from intStartIndex onward whose edit flag is
    ''' Appended or Modified. Each is filled from the next source entry whose flag is Registered or
    ''' Modified and whose send mode passes IsEnableSendMode, and the method returns how many were
    ''' overwritten. Example: destList has 5 entries, slots 2 and 4 are flagged Appended, and
    ''' intStartIndex is 2. The first qualifying source entry fills slot 2, the second fills slot 4,
    ''' the loop stops and 2 is returned. With only one qualifying source entry, slot 4 is left
    ''' untouched and 1 is returned.
    ''' </summary>
    Public Shared Function MoveCollection _
                            (ByVal sourceList As DataObjectV55.Device.Address.CAbbrCollection, _
                             ByRef destList As DataObjectV421.Device.Address.CAbbrCollection, _
                             ByVal intStartIndex As Integer) As Integer

        Dim intWork As Integer
        Dim intIndex As Integer = 0
        Dim intCopyIndex As Integer = 0
        ' Grows by one per matching slot through ReDim Preserve. It stays Nothing when no slot
        ' matches, which is why step 2 is guarded by intIndex > 0.
        Dim intTargetIndex() As Integer = Nothing
        Dim itemWhole As DataObjectV55.Device.Address.CAbbr
        Dim itemPart As DataObjectV421.Device.Address.CAbbr

        ' If intStartIndex is at or past destList.Count, no slot is collected, intIndex stays 0,
        ' and the method returns 0 without reading sourceList.
        With destList

            '***1.追加対象インデックスの取出し
            If intStartIndex <= (.Count - 1) Then
                For intWork = intStartIndex To (.Count - 1)
                    ' Only Appended and Modified slots are targets; entries with any other flag
                    ' keep their current content.
                    Select Case .Item(intWork).EditFlag

                        Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve intTargetIndex(intIndex)
                            intTargetIndex(intIndex) = intWork

                            ' intIndex ends as the number of target slots and is the upper bound
                            ' that intCopyIndex is checked against.
                            intIndex += 1

                        Case Else
                    End Select
                Next
            End If

            '***2.用紙についてのコピー
            If intIndex > 0 Then
                ' Source entries are paired with target slots by order of appearance, not by
                ' AbbrNo or any other key.
                For Each itemWhole In sourceList
                    Select Case itemWhole.EditFlag
                        Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                            'auroraとしての用紙が送信するか判定----------------V4.4.2.0 新機能 Start----------------'
                            If intCopyIndex >= intIndex Then Exit For
                            ' A source entry rejected here uses up no slot, so the next accepted
                            ' entry takes the same slot.
                            If IsEnableSendMode(itemWhole) Then
                                ' itemPart is the existing destination entry, so ConvertItem
                                ' overwrites its members in place. Members that ConvertItem does
                                ' not assign keep their prior values.
                                itemPart = destList.Item(intTargetIndex(intCopyIndex))
                                ConvertItem(itemWhole, itemPart)
                                destList.Item(intTargetIndex(intCopyIndex)) = itemPart
                                intCopyIndex += 1
                            End If

                        Case Else
                    End Select
                Next
            End If

        End With

        ' The return value is the count of slots actually overwritten. It is below intIndex when
        ' sourceList runs out of qualifying entries first.
        MoveCollection = intCopyIndex
    End Function

    '送信モードが'送信不可'
    '送信モードが'Fax(Sip)'
    '送信モードが'商品契約書'の用紙は送信しない

    Private Shared Function IsEnableSendMode( _
        ByVal source As DataObjectV55.Device.Address.CAbbr) As Boolean
        ' Returns False only when WhatIsMySendMode reports NotRegistered; every other send mode
        ' falls to Case Else, so the entry is converted.
        Select Case source.WhatIsMySendMode()
            Case DataObjectV55.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV55.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV55.Device.Common.CEnumDefine.SendModeType.NotRegistered
                '送信不可 
                Return False
            Case Else
                Return True
        End Select
    End Function
    '----------------V4.4.2.0 新機能 Start----------------'

    '''--------------------------------------------------------------------------------
    ''' <summary>
    '''     CAbbrの変換 </summary>
    ''' <param name="source">
    '''     変換元データ(V4.3.3.0) </param>
    ''' <param name="dest">
    '''     変換先データ(V4.2.1.0) </param>
    ''' <returns>
    '''     変換先データ(V4.2.1.0) </returns>
    '''--------------------------------------------------------------------------------
    Public Shared Function ConvertItem( _
            ByVal source As DataObjectV55.Device.Address.CAbbr, _
            ByRef dest As DataObjectV421.Device.Address.CAbbr) As DataObjectV421.Device.Address.CAbbr

        '***ISIMPにて追加項目
        'ReferLicence

        'FaxConfiguration.FaxCommonMode.CommLine

        'FaxConfiguration.IfaxMode.Capability.IfaxCapability
        'FaxConfiguration.IfaxMode.Capability.ResolutionCapability
        'FaxConfiguration.IfaxMode.Capability.DataCapacityCapability
        'FaxConfiguration.IfaxMode.Capability.PaperCapability

        If dest Is Nothing Then
            ' CreateCollection passes Nothing, so a new entry is created here and, because dest is
            ' ByRef, handed back through the parameter too. MoveCollection passes an existing
            ' entry, which is updated in place.
            dest = New DataObjectV421.Device.Address.CAbbr
        End If

        With dest

            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting
            '***ISIMPにて追加項目
            .ReferLicence = New CReferLicence
            ' ReferLicence is replaced with a new object rather than copied. UseReferLicence is
            ' forced to "Level" and ReferGroupNo to "0", and only ReferPossibleLevel comes from
            ' the source, so any group number in the source entry is not carried over.
            With .ReferLicence
                .UseReferLicence = "Level"
                .ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferGroupNo = "0"
            End With

            '送信登録**★ここはちょっと注意*************************************
            With .SendConfiguration
                .SendGroup = source.SendConfiguration.SendGroup
                With .NotificationMode
                    .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With
                End With

                '***2009.07.09 ISIMPにて追加+

                '宛先情報-Email件名
                With .EmailInfo
                    .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo

                    '宛先情報-Email本文
                    .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo

                End With

                '2010.02.23 ISIMP SMIMEアドレス対応
                .TargetAddressType = source.SendConfiguration.TargetAddressType

                '宛先情報
                With .AddressInfo
                    ' SendMode is copied as is, and every per-mode block below is copied whatever
                    ' mode it belongs to, so settings of modes the entry does not use carry across
                    ' too.
                    .SendMode = source.SendConfiguration.AddressInfo.SendMode

                    '***2009.07.09 ISIMPにて追加-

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

                    '2009.12.09 ISOP *プロファイル・Fax送信-送信タスク
                    With .SipFaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber '電話番号
                    End With

                    '2009.12.04 ISOP FAXダイレクト
                    With .IPAddressFaxMode
                        .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                    End With

                    '2010.08.03 ISOP *プロファイル・WebDAV-送信タスク対応
                    With .WebDavMode
                        .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                        .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                        .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                        .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                        .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                        .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                        .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                    End With

                    '--------------------------
                    '項目の統一化
                    '--------------------------
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    ' AbbrNo and GroupAbbrNo inside AddressInfo come from the source's
                    ' AddressInfo, not from the top-level AbbrNo copied earlier, so the two keep
                    ' any difference they have in the source.
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                    '**ISOP SMIMEアドレス対応**
                    With .SmimeSetting
                        .AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    End With

                    '出力側-SMIME設定
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                End With
            End With
            '****************************************************

            '---Fax-バックアップ復元
            With .FaxConfiguration
                '機種名
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                'IP-FAXM
                With .FaxCommonMode
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                    '***ISIMPにて追加項目
                    'CommLine
                    With .CommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        ' Line is copied first. When the source line is "Line3" or "Line4", the
                        ' CommLine member of this object is then set to "None", while Line keeps
                        ' the copied value. Example: source "Line3" gives Line "Line3" and
                        ' CommLine "None"; source "Line1" leaves CommLine as dest already had it.
                        If source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") OrElse source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4") Then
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

                    '別途「Fax送信」のところで7つめは IDがある
                End With

                'Fax送信
                With .FaxSendMode
                    .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                    .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                    .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                    .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                    .IdSend = source.FaxConfiguration.FaxSendMode.IdSend 'テスト項目に抜けている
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

                'Ifax送信
                With .IfaxMode

                    With .Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability 'テスト項目に抜けている

                        '***ISIMPにて追加項目
                        '解像度能力
                        With .ResolutionCapability
                            ' Each source resolution value goes through ChengeBoolean, so an empty
                            ' value becomes False instead of reaching CBool.
                            .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)      '200*100
                            .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)         '200*200
                            .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)         '300*300
                            .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)         '400*400
                            .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)         '600*600

                        End With

                        '***ISIMPにて追加項目
                        '用紙能力
                        With .PaperCapability
                            ' Paper and compression flags are assigned directly, without
                            ' ChengeBoolean, unlike the resolution values above.
                            .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                            .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                            .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3

                        End With


                        '***ISIMPにて追加項目
                        '圧縮能力
                        With .Compression

                            .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                            .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                            .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                            .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig

                        End With

                    End With

                End With

            End With

            '--------------------------
            '項目の統一化
            '--------------------------
            '編集区分
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)

        End With
        ' dest is both returned and written back through the ByRef parameter, so callers can use
        ' either result. Its edit flag, set just above, is the source flag mapped into the V421
        ' enum by CCommon.GetEditFlag.
        Return dest
    End Function

    ''' <summary>
    ''' Maps an empty string to False and passes anything else to CBool. In VB, comparing Nothing
    ''' with "" is also true, so Nothing yields False as well. Example: "True" gives True, "0" gives
    ''' False, and text CBool cannot parse raises InvalidCastException.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        If strParam = "" Then
            Return False
        Else
            Return CBool(strParam)
        End If

    End Function


    ''' <summary>
    ''' Converts every entry with the reflection-based overload below. Unlike CreateCollection it
    ''' applies no send-mode filter, so the result has one entry per source entry, in the same
    ''' order.
    ''' </summary>
    Public Shared Shadows Function Convert( _
            ByVal sourceList As DataObjectV55.Device.Address.CAbbrCollection) As DataObjectV421.Device.Address.CAbbrCollection

        Dim destList As New DataObjectV421.Device.Address.CAbbrCollection
        For Each item As DataObjectV55.Device.Address.CAbbr In sourceList
            destList.Add(Convert(item))
        Next
        Return destList
    End Function

    Public Shared Shadows Function Convert( _
        ByVal source As DataObjectV55.Device.Address.CAbbr) As DataObjectV421.Device.Address.CAbbr

        Dim dest As New DataObjectV421.Device.Address.CAbbr

        ' SetDefault runs before Transfer so that nothing resets the values Transfer writes.
        ' EditFlag is assigned after Transfer so the mapped flag replaces whatever Transfer left
        ' there.
        dest.SetDefault(True)
        CTransferByReflection.Transfer(source, CObj(dest))

        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
        Convert = dest
    End Function

End Class
End Namespace
