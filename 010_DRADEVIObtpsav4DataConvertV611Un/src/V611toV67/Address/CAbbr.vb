' Converts V6.11 abbreviated-number address entries (CAbbr) into V6.7 ones. It can build a new
' collection, overwrite chosen slots in an existing V6.7 collection, or convert single items.
' CreateCollection and MoveCollection first drop entries whose send mode is NotRegistered through
' IsEnableSendMode, then copy fields by hand in ConvertItem. The Convert overloads take a separate
' route: they start from SetDefault values, copy by reflection through CTransferByReflection and
' convert every entry without filtering. All paths end by mapping EditFlag through
' Common.CCommon.GetEditFlag, because the V6.11 and V6.7 flag enumerations are different types.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common

Namespace V611toV67.Address


    ''' <summary>
    ''' [Unity] アドレス帳 短縮のクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

#Region "CreateCollection"
        ''' <summary>
        ''' [Unity] アドレス帳 短縮のコレクションを受取り、新しいコレクションに詰替えたものを返却する関数 
        ''' </summary>
        ''' <param name="sourceList">[IN] アドレス帳 短縮のコレクション</param>
        ''' <returns>[Unity] アドレス帳 短縮のコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV611.Device.Address.CAbbrCollection) As DataObjectV67.Device.Address.CAbbrCollection
            ' The result starts empty. An empty sourceList, or one whose entries all fail
            ' IsEnableSendMode, therefore yields an empty collection rather than Nothing.
            Dim destList As New DataObjectV67.Device.Address.CAbbrCollection

            For Each source As DataObjectV611.Device.Address.CAbbr In sourceList
                ' Entries are added in source order and a skipped entry leaves no gap. With
                ' sources A (NotRegistered), B and C, the result holds B at position 0 and C at
                ' position 1.
                If IsEnableSendMode(source) = True Then
                    ' Passing Nothing makes ConvertItem build a fresh V6.7 object, so each added
                    ' item is new and not shared with any other collection.
                    destList.Add(CAbbr.ConvertItem(source, Nothing))
                End If
            Next


            Return destList

        End Function
#End Region

#Region "MoveCollection"
        ''' <summary>
        ''' [Unity] アドレス帳 短縮のコレクションを受取り、新しいコレクションに詰替えたものを返却する関数
        ''' </summary>
        ''' <param name="sourceList">[IN] アドレス帳 短縮のコレクション</param>
        ''' <param name="destList">[Out] アドレス帳 短縮のコレクション</param>
        ''' <param name="intStartIndex">[IN] destListのAdd開始位置</param>
        ''' <returns>[out]Add件数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV611.Device.Address.CAbbrCollection, _
                                              ByRef destList As DataObjectV67.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' **************************
            ' *      値の取得
            ' **************************
            Dim intCount As Integer
            ' Holds the destList positions that may be overwritten and is filled in the first
            ' pass. It stays Nothing when no position qualifies, and the early return below keeps
            ' the second pass from indexing it in that case.
            Dim intIndexList() As Integer = Nothing
            ' Number of writable slots found in destList during the first pass.
            Dim intAddCount As Integer = 0
            ' Number of source entries written into slots; it is the return value and never
            ' exceeds intAddCount.
            Dim intCriteriaCount As Integer = 0


            ' Works in two passes. First it collects the indices at or after intStartIndex whose
            ' V6.7 EditFlag is Modified or Registered, then it pours eligible source entries into
            ' those slots in order. Example: destList has 5 items, intStartIndex is 1, and items 1
            ' and 3 are Modified, giving slots {1, 3}. If three source entries qualify, the first
            ' two overwrite items 1 and 3, the third is dropped, and 2 is returned.
            With destList
                ' Returns 0 unless intStartIndex is at most Count - 1. With 5 entries, only a start
                ' of 0 to 4 goes on to the scan.
                If intStartIndex > .Count - 1 Then
                    Return intCriteriaCount
                End If

                ' Items before intStartIndex are never chosen as slots, whatever their flag.
                For intCount = intStartIndex To .Count - 1
                    Select Case .Item(intCount).EditFlag
                        Case DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered
                            ' ReDim Preserve grows the array by one element per hit and keeps the
                            ' earlier indices, so the slots stay in ascending destList order.
                            ReDim Preserve intIndexList(intAddCount)
                            intIndexList(intAddCount) = intCount
                            intAddCount += 1
                        ' Items with any other flag are not recorded, so the second pass never
                        ' touches them.
                        Case Else
                    End Select
                Next

                ' With no writable slot there is nothing to overwrite, so 0 is returned before the
                ' source is scanned.
                If intAddCount <= 0 Then
                    Return intCriteriaCount
                End If

                For Each source As DataObjectV611.Device.Address.CAbbr In sourceList

                    ' Only source entries flagged Appended or Registered are candidates. Any other
                    ' V6.11 flag is skipped without using up a slot.
                    Select Case source.EditFlag
                        Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered, DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
                            ' The count check stops writing once every collected slot is filled.
                            ' Later eligible source entries are ignored rather than appended.
                            If IsEnableSendMode(source) AndAlso intCriteriaCount < intAddCount Then
                                ' The existing target item is passed in, so ConvertItem writes
                                ' onto that destList object in place instead of creating one. Its
                                ' position in destList does not change.
                                CAbbr.ConvertItem(source, .Item(intIndexList(intCriteriaCount)))
                                intCriteriaCount += 1
                            End If

                    End Select

                Next

            End With

            ' The returned number is how many destList items were overwritten, which is at most
            ' the number of slots found.
            Return intCriteriaCount

        End Function
#End Region

        ''' <summary>
        ''' 対象Modeがアドレス帳を使用可能であるか否かをチェックする関数 
        ''' </summary>
        ''' <param name="source">送り先</param>
        ''' <returns>使用可能Mode:true, 使用不可:false</returns>
        ''' <remarks>オプションライセンスを考慮する必要があるModeは使用不可としている。</remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV611.Device.Address.CAbbr) As Boolean
            ' A WhatIsMySendMode of NotRegistered returns False here. Any value that the first
            ' Case does not match leaves the Select and reaches Return True.
            Select Case source.WhatIsMySendMode
                Case DataObjectV611.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV611.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV611.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case DataObjectV611.Device.Common.CEnumDefine.SendModeType.NotRegistered    ' メール
                Case DataObjectV611.Device.Common.CEnumDefine.SendModeType.NotRegistered      ' FTP
                Case DataObjectV611.Device.Common.CEnumDefine.SendModeType.NotRegistered      ' SMB
                Case DataObjectV611.Device.Common.CEnumDefine.SendModeType.NotRegistered      ' ファクス
                Case DataObjectV611.Device.Common.CEnumDefine.SendModeType.NotRegistered   ' WebDAV
            End Select
            Return True
        End Function

        ''' <summary>
        ''' [Unity] アドレス帳　短縮のクラスを受取り、新しいクラスに詰替えたものを返却する関数 
        ''' </summary>
        ''' <param name="source">[IN]アドレス帳 短縮のクラス</param>
        ''' <param name="dest">[In/Out] アドレス帳 短縮のクラス　（Nothing：新規作成）</param>
        ''' <returns>[Unity] アドレス帳 短縮のクラス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV611.Device.Address.CAbbr, ByRef dest As DataObjectV67.Device.Address.CAbbr) As DataObjectV67.Device.Address.CAbbr

            ' When dest is Nothing, the target is created here, and because dest is ByRef the
            ' caller's variable receives it too. When dest already exists, its properties are
            ' overwritten one by one, and any property not assigned below keeps its previous
            ' value.
            If dest Is Nothing Then
                dest = New DataObjectV67.Device.Address.CAbbr
            End If

            With dest

                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is always replaced rather than copied. Only the level comes from
                ' source; UseReferLicence becomes "Level" and ReferGroupNo becomes "0" whatever
                ' the source held, and any earlier ReferLicence object on dest is discarded.
                .ReferLicence = New DataObjectV67.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' Unlike ReferLicence, the nested SendConfiguration and FaxConfiguration objects
                ' on dest are reused and only their leaf values are assigned. Dest must therefore
                ' already hold these sub-objects when this runs.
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
                        ' SendMode is copied alongside every mode block below. The settings for
                        ' each mode are carried over whichever SendMode is selected.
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

                        ' 20090907追加 WebDav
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

                        ' The S/MIME setting object on dest is reused and its four fields are
                        ' assigned, while SmimeData is assigned as a single value.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With

                End With

                ' Fax settings follow the same pattern of reused sub-objects and directly assigned
                ' leaf values. The only conversion is for the iFax resolution flags.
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
                                ' Hour and Minute are copied separately and without any range
                                ' check.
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

                            ' 解像度設定　Ifax
                            With .ResolutionCapability
                                ' The V6.11 resolution flags are strings and the V6.7 ones are
                                ' Boolean, so each goes through ChengeBoolean. An empty string
                                ' becomes False, and "True" becomes True.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With

                            ' 用紙サイズ設定　Ifax
                            With .PaperCapability
                                ' Paper width and compression flags are assigned directly, without
                                ' going through ChengeBoolean.
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With

                            ' 圧縮方式設定Ifax
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With

                        End With
                    End With

                End With

                ' EditFlag is set last and mapped through GetEditFlag, because the V6.11 and V6.7
                ' flag enumerations are different types.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            ' The same object is returned and, through the ByRef dest, also left in the caller's
            ' variable.
            Return dest
        End Function

        ''' <summary>
        ''' String型の真理値を受取り、強制的に真理値を返却する関数
        ''' </summary>
        ''' <param name="strParam">String型の真理値</param>
        ''' <returns>String型の真理値</returns>
        ''' <remarks>IFAX Resolution</remarks>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' An empty string yields False instead of reaching CBool. Nothing also takes this
            ' branch, because VB compares Nothing equal to "".
            If strParam = "" Then
                Return False
            End If
            ' CBool accepts "True" or "False" in any letter case, and numeric text where 0 is
            ' False and any other number is True. Any other text throws InvalidCastException.
            Return CBool(strParam)
        End Function

        ''' <summary>
        ''' [Unity] アドレス帳 短縮のコレクションを受取り、[Unity]V6.7に変換したコレクションを返却する関数
        ''' </summary>
        ''' <param name="sourceList">[Unity] アドレス帳 短縮のコレクション</param>
        ''' <returns>[Unity] アドレス帳 短縮のコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV611.Device.Address.CAbbrCollection) As DataObjectV67.Device.Address.CAbbrCollection
            ' Every source entry is converted here, with no send-mode filtering as in
            ' CreateCollection, and the results keep the source order.
            Dim objNewClass As New DataObjectV67.Device.Address.CAbbrCollection
            For Each source As DataObjectV611.Device.Address.CAbbr In sourceList
                objNewClass.Add(CAbbr.Convert(source))
            Next
            Return objNewClass
        End Function

        ''' <summary>
        ''' [Unity] アドレス帳 短縮のクラスを受取り、[Unity]V6.7に変換したクラスを返却する関数
        ''' </summary>
        ''' <param name="source">[Unity] アドレス帳 短縮のクラス</param>
        ''' <returns>[Unity] アドレス帳 短縮のクラス</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV611.Device.Address.CAbbr) As DataObjectV67.Device.Address.CAbbr
            ' SetDefault runs before Transfer, so values copied from source are not reset by the
            ' defaults.
            Dim objNewClass As New DataObjectV67.Device.Address.CAbbr
            ' 初期値値をセット
            objNewClass.SetDefault(True)

            ' カスタムプロパティの値をコピー
            Dim dest As Object = CType(objNewClass, Object)
            ' Dest is the same object as objNewClass viewed as Object, so whatever Transfer writes
            ' lands on objNewClass. EditFlag is assigned afterwards through GetEditFlag, so that
            ' mapped value replaces whatever Transfer left there.
            CTransferByReflection.Transfer(source, dest)

            ' 設定FLAGをコピー
            objNewClass.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return objNewClass
        End Function


    End Class

End Namespace
