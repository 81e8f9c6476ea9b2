' Converts V5.0 abbreviated-address entries into V6.6 entries, either by explicit field-by-field
' copying or by reflection. CreateCollection and MoveCollection first screen each source entry
' with IsEnableSendMode and then copy it with ConvertItem. CreateCollection builds a new V6.6
' list, while MoveCollection overwrites already-flagged slots of an existing V6.6 list in order.
' The two Convert overloads instead start each V6.6 item from its defaults, copy it by reflection
' and apply no send-mode filter. Each conversion path ends by mapping the source EditFlag through
' CCommon.GetEditFlag.
Option Explicit On
Option Strict On
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V50toV66.Common
Namespace V50toV66.Address

    ''' <summary>
    ''' All members are Shared and the class holds no fields, so calls share no state and need no
    ''' particular order.
    ''' </summary>
    Public Class CAbbr

#Region " Public Method/Function "

        ''' <summary>
        ''' Create new Collection of CAbbr (For Business logic).
        ''' (ただし、送信モードに対応していない機種へ移行する場合、該当する送信モードをもつ宛先は、除外されます。)
        ''' </summary>
        ''' <param name="sourceList">Collection of source model  (ver5.0)</param>
        ''' <returns>Collection of dest model. (ver6.6)</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection

            ' A fresh collection is returned and the source list is only read; entries rejected by
            ' the send-mode check are simply absent, so the result is shorter than the source
            ' whenever any are filtered.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection

            Dim sourceItem As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr
            ' Source entries are kept or dropped one at a time in enumeration order; nothing is
            ' reordered or merged.
            For Each sourceItem In sourceList

                '移行対象かどうか判定する.　（ - チェックする -）
                If IsEnableSendMode(sourceItem) = True Then
                    ' Passing Nothing as dest makes ConvertItem construct a new V6.6 item, so no
                    ' existing object is reused.
                    destList.Add(ConvertItem(sourceItem, Nothing))
                End If

            Next sourceItem

            ' An empty source list yields an empty, non-null collection.
            Return destList

        End Function

        ''' <summary>
        ''' Member List Convert (For Single Model Update) .
        ''' 1. Create empty collection for overwrite member list.
        '''    1.1 Overwrite Items ( Update, Add Items ) are copied into collection.
        ''' 2. Overwrite the collection into Default client setting
        ''' 
        ''' Overwrite User Info List
        ''' (ただし、送信モードに対応していない機種へ移行する場合、該当する送信モードをもつ宛先は、移行対象としてカウントせず、上書きもしません。)
        ''' </summary>
        ''' <param name="sourceList">Collection of source model (ver5.0)</param>
        ''' <param name="destList">Collection of dest model (ver6.6)</param>
        ''' <param name="intStartIndex">Count of all Members overwrited in SDK-JOBS.</param>
        ''' <returns>Count of converted Items</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection _
                                        , ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection _
                                        , ByVal intStartIndex As Integer) As Integer

            Dim i As Integer
            Dim intOverwriteIndex As Integer
            ' Holds the destList positions that may be overwritten. It stays Nothing when no slot
            ' qualifies, which is why it is only read under the intOverwriteIndex > 0 check.
            Dim arrIndex() As Integer = Nothing

            'Overwrite Items ( Update, Add Items ) are copied into arrIndex.

            intOverwriteIndex = 0
            ' n counts the source entries actually written into destList; it indexes arrIndex and
            ' is also the return value.
            Dim n As Integer = 0

            'Verはコレクション件数以下仮　ではなく　固定 ((FIXED VALUE))
            With destList
                ' When intStartIndex is past the last item, including when destList is empty,
                ' nothing is scanned and 0 is returned.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        ' Modified and Appended have empty Case bodies, so they fall through to
                        ' the recording code after End Select; every other flag skips the slot
                        ' through Continue For.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                            Case DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended
                            Case Else
                                Continue For
                        End Select
                        ' ReDim Preserve grows the array by one element per matching slot and
                        ' keeps the positions already recorded.
                        ReDim Preserve arrIndex(intOverwriteIndex)
                        arrIndex(intOverwriteIndex) = i
                        intOverwriteIndex += 1
                    Next i
                    ' Pairing is by position: the n-th source item that passes both checks is
                    ' written into destList(arrIndex(n)). Once every slot is filled, the
                    ' remaining items are not moved.
                    If intOverwriteIndex > 0 Then
                        '上記の"上書き対象インデックス配列[arrIndex]"と"移行元コレクション[sourceList]"を対にし、上書きする（移行する）
                        ' 上書き対象であろうと、移行しているということは、移行元コレクションに存在しているハズなので、
                        ' 単純に上書いて行く (Destコレクションサイズは、移行元コレクションのサイズ以上あるはず）（Item(i)の存在有無はチェックしない）
                        For Each srcItem As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr In sourceList
                            ' Only source entries flagged Registered, Deleted or Modified are
                            ' candidates. Example: destList has 5 items, intStartIndex is 2, and
                            ' items 2, 3 and 4 are flagged Modified, some other flag, and
                            ' Appended, so arrIndex = {2, 4}. Source entries A (Registered), B
                            ' (another flag), C (Modified) and D (Deleted) all have an enabled
                            ' send mode. A goes into slot 2, B is skipped, C goes into slot 4, D
                            ' reaches the Exit For, and 2 is returned.
                            Select Case srcItem.EditFlag
                                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered _
                                    , DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted _
                                    , DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified

                                    '移行対象かどうか判定する.　（ - チェックする -）
                                    If IsEnableSendMode(srcItem) = True Then
                                        '変換する
                                        If n >= intOverwriteIndex Then Exit For
                                        ' The slot's existing item is passed as dest, so
                                        ' ConvertItem writes the source's fields, EditFlag
                                        ' included, into that object instead of adding a new one.
                                        ConvertItem(srcItem, .Item(arrIndex(n)))
                                        n += 1 'コレクションのインデックスではないので、ループ外部でカウントする
                                    End If
                            End Select
                        Next srcItem
                    End If
                End If

            End With

            ' The count leaves out source entries rejected by flag or send mode, and it can never
            ' exceed the number of recorded slots.
            Return n

        End Function

        ''' <summary>
        ''' 送信モードに対応していない機種へ移行する場合、該当する送信モードをもつ宛先はfalseを返す
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr) As Boolean

            ' Only a send mode of NotRegistered excludes an entry; any other value returned by
            ' WhatIsMySendMode keeps it.
            Select Case source.WhatIsMySendMode()

                Case DataObjectV50.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV50.Device.Common.CEnumDefine.SendModeType.NotRegistered, DataObjectV50.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    '移行対象外
                    Return False

                ' Every send mode other than the one listed above counts as convertible, including
                ' modes added later to the enumeration.
                Case Else

                    '移行対象
                    Return True

            End Select

        End Function

        ''' <summary>
        ''' Convert from V5.0 Data to V6.6 Data (For Business logic).
        ''' </summary>
        ''' <param name="source">CAbbr of V5.0</param>
        ''' <param name="dest">CAbbr of V6.6</param>
        ''' <returns>Converted CAbbr(dest)</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr

            ' dest is ByRef, so a newly created item is also handed back through the caller's
            ' variable. A supplied item is updated in place and keeps any members not written
            ' below.
            If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr()

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                'version3.5
                .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' Send Configuration
                With .SendConfiguration
                    ' The nested With blocks write into objects that dest already holds; only
                    ' ReferLicence is created here. So dest's SendConfiguration, FaxConfiguration
                    ' and their sub-objects must be non-null, or a NullReferenceException is
                    ' raised.
                    .SendGroup = source.SendConfiguration.SendGroup

                    ' Notifation Mode
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        ' Email Mode
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With

                    ' Email Info
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    ' Address Info
                    With .AddressInfo
                        ' Every per-mode block below is copied whatever SendMode says, so settings
                        ' of modes the entry does not use carry over as well.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        ' Email Mode
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

                        ' Ftp Server Mode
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

                        ' Smb Mode
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With

                        ' Box Mode
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        ' Fax Mode
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With

                        ' Iffx Mode
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With

                        '2007.04.14 Add in behalf of Ver50
                        ' Sip Fax Mode
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        ' IP Address Fax Mode
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        ' WebDav Mode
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
                        ' SmimeSetting is assigned member by member, so dest's existing
                        ' SmimeSetting object is reused and must already exist.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With

                End With


                With .FaxConfiguration
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    'Version4.0
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        'Version3.4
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
                                ' The V5.0 resolution flags are strings while the V6.6 ones are
                                ' Booleans, so each goes through ChengeBoolean; an empty string
                                ' becomes False.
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

                ' The mapped flag gives the converted item the V6.6 edit state that corresponds to
                ' the source's V5.0 state. MoveCollection relies on this when it overwrites slots.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            End With

            ' Returns the same object that dest now refers to.
            Return dest

        End Function
        ''' <summary>
        ''' An empty string maps to False, and so does Nothing, because VB string equality treats
        ''' Nothing as empty. Any other text goes to CBool: "True", "False" and numeric strings such
        ''' as "0" or "1" convert, and other text throws InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function
        ''' <summary>
        ''' Convert from V5.0 Collection to Current Collection.
        ''' </summary>
        ''' <param name="sourceList">Collection of source model (ver5.0)</param>
        ''' <returns>Collection of Current</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection

            ' Unlike CreateCollection, no send-mode filter is applied here, so each source item
            ' produces exactly one output item.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection

            For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr In sourceList

                destList.Add(Convert(sourceItem))
            Next

            Return destList

        End Function
        ''' <summary>
        ''' Convert from V5.0 Data to Current Data (Default).
        ''' </summary>
        ''' <param name="source">CAbbr of V5.0</param>
        ''' <returns>Converted CAbbr(Current)</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr

            Dim destItem As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr

            ' SetDefault(True) runs before the reflective copy, so any member the transfer leaves
            ' unset still holds a V6.6 default instead of being empty.
            destItem.SetDefault(True)
            Dim o1 As Object = destItem
            ' The target is passed through an Object-typed variable, which at the start refers to
            ' the same instance as destItem.
            CTransferByReflection.Transfer(source, o1)

            ' EditFlag is set after Transfer, so the mapped value is the one that remains,
            ' whatever the reflective copy wrote there.
            destItem.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return destItem

        End Function
#End Region


    End Class
End Namespace
