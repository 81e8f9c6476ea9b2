' Converts V71 abbreviated-address records into V611 ones in three ways. CreateCollection builds a
' new V611 collection from the source entries whose send mode is not NotRegistered. MoveCollection
' writes such entries over the slots of an existing V611 collection that are flagged Deleted or
' Registered, and keeps each slot's own AbbrNo. The two Convert overloads convert every entry
' through the reflection-based transfer. CreateCollection and MoveCollection both send each kept
' entry through ConvertItem, which copies the settings field by field, resets the reference
' licence to fixed values and turns the resolution strings into Booleans with ChengeBoolean. Every
' path maps the edit flag through Common.CCommon.GetEditFlag instead of copying it.
Namespace V71toV611.Address

    ''' <summary>
    ''' 短縮アドレス用コンバータ
    ''' </summary>
    Public Class CAbbr


        ''' <summary>
        ''' テーブルデータオブジェクトを生成(移行)
        ''' </summary>
        ''' <param name="sourceList">移行元テーブル</param>
        ''' <returns>テーブルデータオブジェクト</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV71.Device.Address.CAbbrCollection) As DataObjectV611.Device.Address.CAbbrCollection
            'テーブルデータオブジェクトの生成
            Dim destList As New DataObjectV611.Device.Address.CAbbrCollection

            Dim item As DataObjectV71.Device.Address.CAbbr

            For Each item In sourceList
                ' Entries that IsEnableSendMode rejects are dropped, so the result can be shorter
                ' than sourceList and is empty for an empty source. Passing Nothing makes
                ' ConvertItem create a fresh V611 object for each kept entry, and the entries keep
                ' the source order.
                If IsEnableSendMode(item) Then
                    ''項目データの移行
                    destList.Add(ConvertItem(item, Nothing))
                End If

            Next

            Return destList
        End Function


        ''' <summary>
        ''' 対象項目を移行します
        ''' </summary>
        Public Shared Function MoveCollection( _
                          ByVal sourceList As DataObjectV71.Device.Address.CAbbrCollection, _
                          ByRef destList As DataObjectV611.Device.Address.CAbbrCollection, _
                          ByVal intStartIndex As Integer) As Integer
            ' arrNo gathers the destList indices that may be overwritten, and jj counts them.
            ' index counts how many slots have been written and becomes the return value.
            Dim ii, jj As Integer
            Dim arrNo() As Integer = Nothing
            jj = 0
            Dim index As Integer = 0

            ' Nothing is moved and 0 is returned when intStartIndex is past the last index.
            If intStartIndex < destList.Count Then
                ' データ情報リストに書き込む
                For ii = intStartIndex To destList.Count - 1
                    ' Only slots from intStartIndex onward whose flag is Deleted or Registered are
                    ' collected, in ascending order. Slots with any other flag, and those before
                    ' intStartIndex, are never overwritten.
                    Select Case destList(ii).EditFlag
                        Case DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV611.Device.Common.CEnumDefine.EEditFlag.Registered
                            ' The array grows by one element per match, so it stays Nothing while
                            ' jj is 0; the jj > 0 check below keeps it from being read in that
                            ' case.
                            ReDim Preserve arrNo(jj)
                            arrNo(jj) = ii
                            jj = jj + 1
                    End Select
                Next

                ' With no reusable slot there is nothing to write, and 0 is returned without
                ' reading sourceList.
                If jj > 0 Then
                    Dim item As DataObjectV71.Device.Address.CAbbr

                    For Each item In sourceList
                        ' A source entry is a candidate only when its flag is Registered, Appended
                        ' or Modified and its send mode passes IsEnableSendMode. Other entries are
                        ' skipped without using up a slot.
                        Select Case item.EditFlag
                            Case DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The loop ends at the first candidate found after all slots are
                                ' filled. Example: destList has 5 entries, intStartIndex is 2, and
                                ' slots 2 and 4 are flagged Deleted, so arrNo is {2, 4}. With
                                ' three candidates, the first two go into slots 2 and 4, the third
                                ' meets index >= jj and ends the loop, and 2 is returned.
                                If IsEnableSendMode(item) Then
                                    ' 書き込む
                                    If index >= jj Then Exit For
                                    ' ConvertItem overwrites AbbrNo with the source's number, so
                                    ' the slot's own AbbrNo is saved here and restored after the
                                    ' copy. SendConfiguration.AddressInfo.AbbrNo is not restored
                                    ' and keeps the source value.
                                    Dim strAbbrNo As String = destList(arrNo(index)).AbbrNo
                                    ' The slot's existing object is passed in, so ConvertItem
                                    ' fills it in place instead of creating a new one. Its
                                    ' EditFlag becomes the mapped source flag.
                                    ConvertItem(item, destList(arrNo(index)))
                                    destList(arrNo(index)).AbbrNo = strAbbrNo
                                    index = index + 1
                                End If
                        End Select
                    Next
                End If
            End If

            ' The result is the number of slots written, between 0 and jj, which is also the
            ' number of source candidates used.
            Return index
        End Function


        ''' <summary>
        ''' 対象項目を移行します
        ''' </summary>
        ''' <param name="source">移行元データオブジェクト</param>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV71.Device.Address.CAbbr) As Boolean

            ' Returns False only when WhatIsMySendMode reports NotRegistered, because that is the
            ' single value listed in the Case; every other send mode counts as usable.
            Select Case source.WhatIsMySendMode()
                Case DataObjectV71.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV71.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV71.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function


        ''' <summary>
        ''' データオブジェクトに項目を代入します(移行)
        ''' </summary>
        ''' <param name="dest">移行先データオブジェクト</param>
        ''' <param name="source">移行元データオブジェクト</param>
        Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.Address.CAbbr, ByRef dest As DataObjectV611.Device.Address.CAbbr) _
        As DataObjectV611.Device.Address.CAbbr

            ' A Nothing dest, as CreateCollection passes, gets a new object that is also handed
            ' back through the ByRef parameter. An existing dest is overwritten field by field and
            ' returned as the same object.
            If dest Is Nothing Then
                dest = New DataObjectV611.Device.Address.CAbbr
            End If
            'データの移行に使用するデータオブジェクトの作成
            With dest

                ' Fields are copied one by one. V611 members not assigned below keep whatever dest
                ' already held: the constructor's values for a new object, or the slot's old
                ' values when called from MoveCollection.
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                '2つの情報は無条件で初期値に設定する
                .ReferLicence = New DataObjectV611.Device.Address.Parameter.CReferLicence
                ' The reference licence is rebuilt as a new object every time. UseReferLicence is
                ' fixed to "Level" and ReferGroupNo to "0", and only ReferPossibleLevel comes from
                ' the source, so the source's UseReferLicence and ReferGroupNo are not carried
                ' over.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                '宛先設定
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup
                    '通知設定
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification

                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With

                    '通知サブメール
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    '宛先設定
                    With .AddressInfo
                        ' SendMode and every per-destination block below are copied whichever
                        ' destination type is selected, so the blocks that are not in use carry
                        ' their source values too.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        ''メール設定
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

                        ''FTPサーバ設定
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

                        ''共有フォルダ設定
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With

                        'ボックス設定
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        ''FAX設定
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With

                        ''IFAX設定
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With

                        ''SIP FAX設定
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        ''IP address FAX設定
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        '' Web Dav設定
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

                        ' The S/MIME members are copied one by one into dest's existing
                        ' SmimeSetting, while SmimeData is assigned directly.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With

                End With

                'FAX設定
                With .FaxConfiguration
                    ' The fax settings follow the same one-to-one pattern, filling the sub-objects
                    ' that dest already holds.
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        'CommLine
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With

                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        'InOutSide
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With

                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck

                    End With
                    ''FAX送信設定
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                        'Timer
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            'TimeAccess
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With

                    'IfaxMode
                    With .IfaxMode
                        'Capability
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            'ResolutionCapability
                            With .ResolutionCapability
                                ' The V71 resolution values are passed as strings, and
                                ' ChengeBoolean turns each into a Boolean, so an empty value
                                ' becomes False.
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

                ' The edit flag is converted between the two versions' enums instead of being
                ' copied, and it is set after all data fields.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            Return dest

        End Function

        ''' <summary>
        ''' StringをBooleanに変換します
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            ' 入力無効の場合は、Falseで設定する
            If (strParam = "") Then
                ' In Visual Basic the comparison with "" is also True for Nothing, so a missing
                ' value gives False as well.
                Return False
            Else
                ' CBool accepts "True" or "False" in any letter case, and numeric strings, where
                ' "0" gives False and any other number gives True. Any other text throws
                ' InvalidCastException, which is not caught here and stops the conversion of the
                ' whole item.
                Return CBool(strParam)
            End If



        End Function


        ''' <summary>
        ''' テーブルデータオブジェクトを作成(移行)
        ''' </summary>
        ''' <param name="sourceList">移行元データオブジェクト</param>
        ''' <returns>テーブルデータオブジェクト</returns>
        Public Shared Function Convert(ByVal sourceList As DataObjectV71.Device.Address.CAbbrCollection) As DataObjectV611.Device.Address.CAbbrCollection
            ' Unlike CreateCollection, every source entry is converted with no send-mode filter,
            ' and the order is kept. An empty source gives an empty collection.
            Dim destList As New DataObjectV611.Device.Address.CAbbrCollection

            For Each item As DataObjectV71.Device.Address.CAbbr In sourceList
                destList.Add(Convert(item))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' データオブジェクトを作成(移行)
        ''' </summary>
        ''' <param name="source">移行元データオブジェクト</param>
        ''' <returns>データオブジェクト</returns>
        Public Shared Function Convert(ByVal source As DataObjectV71.Device.Address.CAbbr) As DataObjectV611.Device.Address.CAbbr
            Dim abbr As New DataObjectV611.Device.Address.CAbbr
            ' Defaults are set before the reflection transfer, so any member the transfer does not
            ' write keeps its default value.
            abbr.SetDefault(True)
            Dim obj As Object = abbr
            CTransferByReflection.Transfer(source, obj)
            ' EditFlag is set after the transfer, so the mapped value replaces whatever the
            ' transfer put there.
            abbr.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return abbr
        End Function

    End Class
End Namespace
