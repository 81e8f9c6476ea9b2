' Converts address-book entries from the V5211 data objects to the V421 ones in two styles.
' ConvertItem copies each field by hand into a new or existing V421 entry, while Convert lets
' CTransferByReflection copy matching properties onto a defaulted entry. CreateCollection and
' MoveCollection both filter entries through IsEnableSendMode, so entries whose send mode is Fax,
' Ifax or SipFax never reach the V421 side through them; the list Convert takes every entry.
' MoveCollection adds no entries: it overwrites edited entries already in the destination list, in
' order, and returns how many it wrote. Every path ends by mapping the edit flag with
' Common.CCommon.GetEditFlag.
Namespace v5211toV421.Address

    Public Class CAbbr

        ''' <summary>
        ''' <para>機能:顔パス情報（単数）リストの作成。</para>
        ''' <para>備考:この関数は顔パス情報（単数）リストの作成です。</para>
        ''' </summary>
        ''' <param name="sourceList">[in]変換元の顔パス情報（単数）リスト</param>
        ''' <returns>変換後の顔パス情報（単数）リスト</returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' <para>2012/06/04</para>
        ''' </history>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV5211.Device.Address.CAbbrCollection) As DataObjectV421.Device.Address.CAbbrCollection
            ' A new collection is built on each call, so an empty source gives an empty result
            ' that is not Nothing.
            Dim destList As New DataObjectV421.Device.Address.CAbbrCollection
            For Each source As DataObjectV5211.Device.Address.CAbbr In sourceList
                ' Filtered entries leave no gap, and later entries move up; for example, a source
                ' of Email, Fax, Smb yields two entries, Email at 0 and Smb at 1.
                If True = IsEnableSendMode(source) Then
                    ' Passing Nothing makes ConvertItem create the V421 entry itself and return
                    ' it.
                    destList.Add(CAbbr.ConvertItem(source, Nothing))
                End If

            Next    'For Each source As DataObject.Device.Address.CAbbr In sourceList

            Return destList

        End Function


        ''' <summary>
        ''' <para>機能:コレクション内の編集されたデータを新しいコレクションに変換する関数。</para>
        ''' <para>備考:この関数はコレクション内の編集されたデータを新しいコレクションに変換する関数です。</para>
        ''' </summary>
        ''' <param name="sourceList">[in]変換元のリスト</param>
        ''' <param name="destList">[out]変換後の</param>
        ''' <param name="intStartIndex">[in]コレクションの着目開始位置</param>
        ''' <returns>変換された数</returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' <para>2011/09/17</para>
        ''' </history>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV5211.Device.Address.CAbbrCollection, ByRef destList As DataObjectV421.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
            ' Works in two passes. The first records the positions in destList, from intStartIndex
            ' on, whose entries are flagged Appended or Modified. The second walks sourceList and
            ' converts each qualifying source entry over the next recorded position. Example:
            ' destination flags at indexes 2, 3 and 4 are Appended, unedited and Modified, which
            ' gives positions 2 and 4. Sources Modified Email, Appended Fax, Deleted Smb and
            ' Modified Email then write the first into 2, skip the Fax one, write the Smb one into
            ' 4 and stop at the last, returning 2.
            Dim i As Integer
            Dim intCount As Integer = 0
            Dim intMappingList() As Integer = Nothing
            Dim intMappingCount As Integer = 0

            ' destList is only read through this alias and is never replaced, so the caller sees
            ' the overwritten entries in the same collection object.
            Dim destInstance As DataObjectV421.Device.Address.CAbbrCollection = destList

            '新しい着目開始位置を求める
            '旧 着目開始位置＋移動済みの着目数以降のリストが変換の対象となる
            If intStartIndex <= destInstance.Count - 1 Then
                For i = intStartIndex To destInstance.Count - 1
                    ' Only Appended and Modified destination entries count as slots; every other
                    ' flag falls into Case Else and is passed over.
                    Select Case destInstance.Item(i).EditFlag
                        Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended
                        Case DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case Else
                            'DO NOTHING
                            Continue For
                    End Select

                    'インデックス情報保存
                    ReDim Preserve intMappingList(intMappingCount)
                    intMappingList(intMappingCount) = i
                    intMappingCount += 1
                Next
                ' When no slot was found, the source list is not read at all.
                If 0 < intMappingCount Then
                    ' The n-th source entry that is flagged Append, Update or Delete and is not
                    ' fax-type is written into the n-th collected slot, so the pairing depends
                    ' purely on order. Unedited source entries use no slot. Once the slots run
                    ' out, the remaining entries are not moved.
                    For Each source As DataObjectV5211.Device.Address.CAbbr In sourceList
                        Select Case source.EditFlag

                            Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Deleted

                                If True = IsEnableSendMode(source) Then
                                    ' This check comes before the conversion so that
                                    ' intMappingList is never read past its last element.
                                    If intCount >= intMappingCount Then Exit For
                                    ' ConvertItem writes into the existing destination entry
                                    ' instead of creating one, because that entry is not Nothing;
                                    ' its edit flag is replaced by the mapped source flag.
                                    ConvertItem(source, destInstance.Item(intMappingList(intCount)))
                                    intCount += 1
                                Else
                                    'DO NOTHING
                                End If


                        End Select
                    Next    'For Each source As DataObject.Device.Address.CAbbr In sourceList
                End If
            End If

            ' Clearing the local alias does not affect the caller's reference to the collection.
            destInstance = Nothing
            ' The result is the number of destination entries overwritten and never exceeds the
            ' number of slots found.
            Return intCount

        End Function

        ''' <summary>
        ''' <para>機能:sourceがXML情報に有効かどうか</para>
        ''' <para>備考:sourceがXML情報に有効かどうか</para>
        ''' </summary>
        ''' <param name="source">[in]対象設定</param>
        ''' <returns>処理結果。True=有効/ False=無効</returns>
        ''' <remarks></remarks>
        ''' <history>
        ''' <para>2012/06/04</para>
        ''' </history>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV5211.Device.Address.CAbbr) As Boolean
            ' 送信方式情報が無効なデータは送信しない
            Select Case source.WhatIsMySendMode
                Case DataObjectV5211.Device.Common.CEnumDefine.SendModeType.Fax
                    Return False

                Case DataObjectV5211.Device.Common.CEnumDefine.SendModeType.Ifax
                    Return False

                Case DataObjectV5211.Device.Common.CEnumDefine.SendModeType.SipFax
                    Return False
            End Select
            ' Any send mode other than the three fax kinds above, including values not named in
            ' this Select, reaches this line, so such entries are accepted.
            Return True

        End Function


#Region "個別関数"

        ''' <summary>
        ''' Copies the V5211 entry into dest one property at a time and returns dest. When dest is
        ''' Nothing, a new V421 entry is created and, because dest is ByRef, also handed back to the
        ''' caller. Nested objects such as SendConfiguration and FaxConfiguration are written into
        ''' but not created here, so they must already exist on dest. Fields not named here keep
        ''' whatever dest held, which matters when MoveCollection overwrites an existing entry.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.Address.CAbbr, ByRef dest As DataObjectV421.Device.Address.CAbbr) As DataObjectV421.Device.Address.CAbbr

            If dest Is Nothing Then
                dest = New DataObjectV421.Device.Address.CAbbr
            End If

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is not copied from the source: each call replaces it with a new
                ' object reset by SetDefault, so any licence data on an existing dest is lost.
                .ReferLicence = New DataObjectV421.Device.Address.Parameter.CReferLicence
                .ReferLicence.SetDefault()
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With    'With .EmailMode
                    End With    'With .NotificationMode

                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With    'With .EmailInfo
                    .TargetAddressType = source.SendConfiguration.TargetAddressType
                    With .AddressInfo
                        ' SendMode is copied as is, and every per-mode block below is copied
                        ' whichever mode is selected.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        '電子メール
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With    'With .EmailMode

                        '	FTPサーバ
                        With .FtpServerMode
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                            .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                            .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                            .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                            .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                            .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                        End With    'With .FtpServerMode

                        'Windows(SMB)
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With    'With .SmbMode

                        'ボックス（内蔵蓄積）
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With    'With .BoxMode

                        'アナログFAX
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With    'With .FaxMode

                        'インターネットFAX
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo

                        End With    'With .IfaxMode

                        'SIP-FAX
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With    'With .SipFaxMode
                        'IP-Address-FAX
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With    'With .IPAddressFaxMode

                        'WebDAV
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With ' With .WebDavMode

                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With    'With .AddressInfo

                End With    'With .SendConfiguration

                '	パラメータ:FAX _ モード情報
                With .FaxConfiguration
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    '共通情報
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line

                            ' 内線3・内線4のデータが飛んできたら、"内線3使用対象外"をセットする
                            If (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") OrElse source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4")) Then
                                .CommLine = "None"
                            End If

                        End With    'With .CommLine
                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With    'With .InOutSide


                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck

                    End With    'With .FaxCommonMode

                    '	送信情報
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

                        End With    'With .Timer
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With    'With FaxSendMode

                    'パルラメータ：FAX　IFAX情報
                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            '解像度
                            With .ResolutionCapability
                                ' Resolution values are strings in V5211 and Booleans in V421;
                                ' ChengeBoolean turns an empty string into False and converts any
                                ' other text.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With

                            '	原稿ｻｲｽﾞ
                            With .PaperCapability
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With

                            '	圧縮形式
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With

                        End With ' With .Capability
                    End With 'With .IfaxMode

                End With 'With .FaxConfiguration

                ' This is set last, so the mapped flag is what the entry ends with, whatever dest
                ' carried before.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Relies on VB's implicit String-to-Boolean conversion. An empty string gives False, True
        ''' or False in any letter case gives that value, a numeric string gives False for zero and
        ''' True otherwise, and any other text raises InvalidCastException. Because Nothing compares
        ''' equal to an empty string in VB, a Nothing input also returns False.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return strParam
            End If
        End Function

#End Region

#Region "リストの変換"
        ''' <summary>
        ''' Unlike CreateCollection, this converts every source entry, fax send modes included, one
        ''' to one and in order, through the reflection-based Convert rather than ConvertItem.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV5211.Device.Address.CAbbrCollection) As DataObjectV421.Device.Address.CAbbrCollection

            Dim destList As New DataObjectV421.Device.Address.CAbbrCollection

            For Each source As DataObjectV5211.Device.Address.CAbbr In sourceList
                destList.Add(CAbbr.Convert(source))
            Next

            Return destList

        End Function
#End Region

#Region "個別関数"

        ''' <summary>
        ''' Builds the V421 entry from defaults and lets CTransferByReflection.Transfer copy onto
        ''' it, so properties the transfer does not fill keep their SetDefault values.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV5211.Device.Address.CAbbr) As DataObjectV421.Device.Address.CAbbr

            Dim ret As New DataObjectV421.Device.Address.CAbbr
            ret.SetDefault(True)
            ' Transfer receives the entry through an Object-typed variable, while ret, which is
            ' returned, still refers to the entry set up above.
            Dim objRet As Object = ret
            CTransferByReflection.Transfer(source, objRet)
            ' Set after the transfer, so the GetEditFlag mapping overrides whatever the transfer
            ' wrote into EditFlag.
            ret.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return ret

        End Function

#End Region

    End Class

End Namespace
