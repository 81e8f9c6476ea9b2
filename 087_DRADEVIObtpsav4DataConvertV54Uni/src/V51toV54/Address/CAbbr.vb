' ConvertItem copies each field by hand and is shared by CreateCollection and MoveCollection. Both
' of those drop entries whose send mode is NotRegistered or None, as decided by IsEnableSendMode.
' MoveCollection pairs the remaining source items with V54 slots flagged Modified or Appended, in
' order. The Convert overloads follow a separate route: they default a new V54 object, copy into
' it with the reflection-based Transfer and then map the edit flag, without filtering by send
' mode. ChengeBoolean turns the string resolution flags of V51 into V54 Booleans. Nothing is kept
' between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address
Imports V54 = DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address
Imports Conv = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V51toV54.Common
Imports Transfer = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.CTransferByReflection

Namespace V51toV54.Address
    ''' <summary>
    ''' Converts V51 speed-dial records into V54 ones, either as a fresh collection or by
    ''' overwriting flagged slots of an existing V54 collection.
    ''' </summary>
    Public Class CAbbr
        ''' <summary>
        ''' 短縮No[6153]で複数をまとめてオブジェクト変換するメソッド。
        ''' ただし、編集区分が削除のデータについては変換処理を行わない。
        ''' </summary>
        ''' <param name="sourceList">旧短縮[6153]データオブジェクト</param>
        ''' <returns>新短縮[8250]データオブジェクト</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbrCollection
            Dim retCollection As New DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbrCollection
            ' Entries that fail the send-mode check are dropped, so retCollection can be shorter
            ' than sourceList and positions need not match. Example: five sources with the second
            ' one None give four results.
            For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbr In sourceList
                If CAbbr.IsEnableSendMode(sourceItem) Then
                    ' Passing Nothing makes ConvertItem allocate a new V54 record for every kept
                    ' item.
                    retCollection.Add(CAbbr.ConvertItem(sourceItem, Nothing))
                End If
            Next
            Return retCollection

        End Function
        ''' <summary>
        ''' 短縮No[6153]で変更区分毎に適切なデータを分良区する処理
        ''' ただし、短縮No[6153]にて、下記の送信方式の場合はデータ変換は行わない
        ''' 　・グループID
        ''' 　・On-Net FAXメモリ親展ボックス名
        ''' </summary>
        ''' <param name="sourceList">旧転送[6153]データオブジェクト</param>
        ''' <param name="destList">新転送[8250]データオブジェクト</param>
        ''' <returns>変更のあった総数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbrCollection, _
                                               ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbrCollection, _
                                               ByVal intStartIndex As Integer) As Integer
            ' target collects the indexes of flagged destination slots, and lngCount is its
            ' length. j counts the slots actually written and is the return value.
            Dim intLoop As Integer
            Dim lngCount As Integer
            Dim target() As Integer
            lngCount = 0
            Dim j As Integer = 0

            'New
            With destList
                ' Scanning happens only when intStartIndex is below Count. With Count 5, start 3
                ' scans slots 3 and 4, start 4 scans slot 4, and start 5 scans nothing. An empty
                ' destList (Count - 1 = -1) is skipped entirely.
                If intStartIndex <= .Count - 1 Then
                    'index分の短縮が作成済み
                    'NEWに対象となるデータがあるか調査し、あればデータを作成する
                    For intLoop = intStartIndex To .Count - 1
                        ' Only slots flagged Modified or Appended are collected; all other slots
                        ' keep their contents.
                        If (.Item(intLoop).EditFlag) = DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified Or _
                           (.Item(intLoop).EditFlag) = DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended Then
                            'NEWの追加/更新データ発見
                            'インデックスのiからnへの直接的な充当ちょっとどうなんだろう
                            ReDim Preserve target(lngCount)
                            ' ReDim Preserve grows target by one element per hit, keeping the
                            ' indexes found so far.
                            target(lngCount) = intLoop
                            lngCount += 1
                        End If
                    Next
                    ' When nothing was collected, target is still Nothing; this guard keeps it
                    ' from being indexed.
                    If 0 < lngCount Then
                        'NEWに対象データが見つかろう場合、該当するデータを検索し、インデックスを保ったまま代入
                        For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbr In sourceList
                            ' Only sources flagged Registered, Modified or Appended are
                            ' considered. Items with any other flag are skipped and use up no
                            ' slot.
                            Select Case sourceItem.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                     DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Appended
                                    If CAbbr.IsEnableSendMode(sourceItem) Then
                                        ' Source items are paired with flagged slots purely by
                                        ' order: the j-th qualifying source item overwrites the
                                        ' j-th Edit/Add slot, whatever its AbbrNo. If more source
                                        ' items qualify than slots were flagged, the move stops
                                        ' once the slots are used.
                                        If j >= lngCount Then Exit For
                                        ' The existing V54 object in the flagged slot is filled in
                                        ' place, so the entry keeps its position in destList.
                                        CAbbr.ConvertItem(sourceItem, .Item(target(j)))
                                        j += 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With

            ' Example: three slots collected and two qualifying sources gives 2, and the third
            ' slot keeps its old contents.
            Return j
        End Function

        ''' <summary>
        ''' Returns False for the NotRegistered and None send modes and True for every other mode.
        ''' Callers use it to drop entries that have nothing to send.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode
                Case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.SendModeType.NotRegistered,
                     DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.SendModeType.NotRegistered,
                     DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.SendModeType.None
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' DataObjとDataObj(V54)のAbbrイメージをconvertする処理
        ''' </summary>
        ''' <param name="source">旧短縮(V51)</param>
        ''' <param name="dest">新短縮(V54)</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbr, _
                                 ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbr
            ' Reuses a given dest, so only the fields set below change on it. Because dest is
            ' ByRef, a caller's Nothing variable receives the new object.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbr

            ' Nested objects already on dest, such as SendConfiguration and FaxConfiguration, are
            ' kept and only their fields are assigned. ReferLicence is the one nested object
            ' replaced outright.
            With dest
                ' Nameプロパティ
                .AbbrNo = source.AbbrNo
                .Name = source.Name

                .SearchKey = source.SearchKey

                '連結設定[7279]プロパティ
                .IsWellUse = source.IsWellUse

                '通信設定の有無[13962]プロパティ
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                '参照許可級プロパティ
                '参照可能レベル[11859]
                .ReferLicence = New V54.Parameter.CReferLicence
                ' Only the possible level comes from source. The mode and the group number are
                ' fixed, so every converted entry uses level-based reference with group "0".
                .ReferLicence.UseReferLicence = "Level"                              '参照設定(旧)値[11858]
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel '参照可能レベル[11859]
                .ReferLicence.ReferGroupNo = "0"      'TypeNo

                'SendConfigurationプロパティ
                With .SendConfiguration
                    ' Each value is taken from the same path on source, so dest's nested objects
                    ' must already exist; none of them are created here.
                    .SendGroup = source.SendConfiguration.SendGroup


                    With .NotificationMode   ' 通知設定
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification '送信完了を常に[10504]
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo  ' 通知先情報[10727]
                        End With
                    End With
                    With .EmailInfo   ' Eメール設定[10541]
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo ' 件名No[10661]
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo ' 本文No[10662]
                    End With
                    ' Copied alongside SendMode and the per-mode blocks below. Every mode block is
                    ' filled whatever SendMode is, so switching modes later keeps the other
                    ' blocks' data.
                    .TargetAddressType = source.SendConfiguration.TargetAddressType
                    With .AddressInfo
                        '送信方法
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        'Eメール関連
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With
                        'FTP関連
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
                        '(注)SMB関連項目が追加されました
                        'SMB関連（Host, User, Password, Folder）
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With

                        '親展関連
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With
                        'FAX関連
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With
                        'Ifax関連(2010年上期対応)
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With
                        'IP-FAX関連
                        '(注)SIP-FAXは、2010年上期で追加された項目のため、追加処理無し
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber

                        End With
                        'IP-FAX関連
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With
                        'WebDAV関連
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With
                        'SendMode=GroupAbbr関連
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        'SendMode=BulkCommunicationSolutionX関連(2011年下期追加)
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        'S/MIMEに関する設定内容
                        '暗号化利用[13907]
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        ' AddressType, CertSize and CertData are copied together so the
                        ' certificate size and data in dest stay paired.
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        'メール暗号化[13970]
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With

                'FaxConfigurationプロパティ
                With .FaxConfiguration
                    'NetworkFaxMode関連
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                    'FaxCommonMode関連
                    With .FaxCommonMode
                        ' Fax line, modem and side settings are copied one for one, with no
                        ' translation between versions.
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
                    'FaxSendMode関連
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                        With .Timer
                            ' The send timer copies the enable flag and its hour and minute
                            ' separately; no range check is made on them.
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With
                    'IfaxCapability[8515](2010上期の仕様変更より追加された項目。他のプロパティとは違う)
                    With .IfaxMode
                        With .Capability
                            ' Only the capability code is copied directly; the resolution, paper
                            ' and compression blocks below are filled field by field.
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            '解像度[1055]
                            With .ResolutionCapability
                                ' V51 holds these resolution flags as strings while V54 holds
                                ' Booleans, so each one goes through ChengeBoolean.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            '用紙[1040]
                            With .PaperCapability
                                ' Paper widths are already Booleans on both sides, so unlike the
                                ' resolutions they need no ChengeBoolean conversion.
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With
                            '圧縮フォーマット[1042]
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                        End With
                    End With
                End With
                'EditFlag：DataObjectのCoomonプロパティを使用
                .EditFlag = Conv.CCommon.GetEditFlag(source.EditFlag)
            End With

            ' Returns the same object that was passed in as dest, or the new one made at the
            ' start.
            Return dest
        End Function
        ''' <summary>
        ''' An empty string, or Nothing, which VB's = treats as equal to it, gives False. Other text
        ''' goes through VB's String to Boolean conversion: "True" and "False" parse, and numeric
        ''' text maps to True unless it is zero. Any other text throws InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CType(strParam, Boolean)
            End If
        End Function

        ''' <summary>
        ''' 短縮No[6153]の単数オブジェクト用
        ''' </summary>
        ''' <param name="sourceList">, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CEmailTextノンソートコレクション(V51 CAbbrCollection)</param>
        ''' <returns>ソートコレクション(V54 CAbbrCollection)</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbrCollection

            ' Unlike CreateCollection, every item is converted, including those with no usable
            ' send mode. Each item goes through the reflection-based single-item overload instead
            ' of ConvertItem.
            Dim retCollection As New DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbrCollection

            For Each abbr As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbr In sourceList
                ' Resolves to the single-item overload, because the argument is a V51 CAbbr rather
                ' than a collection.
                retCollection.Add(Convert(abbr))
            Next

            Return retCollection
        End Function

        ''' <summary>
        ''' 短縮No[6153]の単数オブジェクト用
        ''' </summary>
        ''' <param name="source">コレクションに配置するメールデータ(V51 CAbbr)</param>
        ''' <returns>コレクションに配置するメールデータ(V54 CAbbr)</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV54.Device.Address.CAbbr

            Dim dest As V54.CAbbr

            dest = New V54.CAbbr
            ' SetDefault runs before Transfer, so values Transfer writes land on a defaulted
            ' object rather than being reset afterwards.
            dest.SetDefault(True)

            ' The copy is made by reflection rather than field by field, so it does not go through
            ' the per-field mappings ConvertItem uses, such as the fixed reference settings or
            ' ChengeBoolean.
            Transfer.Transfer(source, CObj(dest))

            ' Set after Transfer so the mapped edit state replaces whatever Transfer wrote. V51
            ' and V54 edit flags are distinct enum types, so the value goes through GetEditFlag
            ' instead of being copied.
            dest.EditFlag = Conv.CCommon.GetEditFlag(source.EditFlag)

            ' Always a new object; unlike ConvertItem, no existing V54 record is ever filled in
            ' place.
            Return dest
        End Function


    End Class
End Namespace
