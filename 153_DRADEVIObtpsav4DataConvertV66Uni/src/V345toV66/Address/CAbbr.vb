' Converts V345 address book entries into V66 ones, one entry at a time or as collections. There
' are two routes. ConvertItem copies each field explicitly; CreateCollection and MoveCollection
' use it, and both drop entries whose send mode is NotRegistered. The Convert overloads instead
' start from V66 defaults, copy by reflection and apply no send-mode filter. MoveCollection
' differs from CreateCollection by overwriting existing V66 entries in place rather than building
' a new collection. Every route ends by mapping the edit flag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Imports DefAdrsV66 = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address
Imports DefEnumV66 = DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Imports SrcAdrsV345 = DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address
Imports SrcEnumV345 = DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common



Namespace V345toV66.Address

    ''' <summary>
    ''' アドレス帳クラスの変換クラス(V3.4V5-V5からV66へ)
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

        ''' <summary>
        ''' V66クラスの変換設定(コレクション)
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(sourceList As SrcAdrsV345.CAbbrCollection) As DefAdrsV66.CAbbrCollection
            ' Builds a fresh collection; each kept entry is a new V66 object because ConvertItem
            ' is given Nothing as its target.
            Dim conv As New DefAdrsV66.CAbbrCollection
            Dim sourceObj As SrcAdrsV345.CAbbr
            For Each sourceObj In sourceList
                ' Entries whose send mode is NotRegistered are dropped, so the result can be
                ' shorter than sourceList and positions need not line up; an empty source gives an
                ' empty collection.
                If IsEnableSendMode(sourceObj) = False Then
                    Continue For
                End If
                conv.Add(ConvertItem(sourceObj, Nothing))
            Next
            Return conv
        End Function

        ''' <summary>
        ''' V66クラスの変換設定(コレクション)
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(sourceList As SrcAdrsV345.CAbbrCollection, _
                                              ByRef destList As DefAdrsV66.CAbbrCollection, _
                                              intStartIndex As Integer) As Integer
            ' Overwrites existing destination entries instead of appending. It first gathers the
            ' indices, from intStartIndex on, of entries flagged Appended or Modified, then pairs
            ' them in order with eligible source entries.
            Dim i As Integer
            Dim intIndex() As Integer
            Dim intNum As Integer = 0
            Dim j As Integer = 0
            Dim sourceObj As SrcAdrsV345.CAbbr

            With destList
                ' A start index past the last entry leaves destList untouched and returns 0;
                ' intIndex is only allocated inside this branch.
                If intStartIndex <= (.Count - 1) Then
                    For i = intStartIndex To (.Count - 1)
                        Select Case .Item(i).EditFlag
                            Case DefEnumV66.CEnumDefine.EEditFlag.Appended, DefEnumV66.CEnumDefine.EEditFlag.Modified
                            Case Else
                                Continue For
                        End Select
                        ' The array grows by one per matching slot. Example: with Count 5,
                        ' intStartIndex 2 and entries 2 to 4 flagged Appended, Registered,
                        ' Modified, intIndex becomes {2, 4} and intNum is 2.
                        ReDim Preserve intIndex(intNum)
                        intIndex(intNum) = i
                        intNum += 1
                    Next
                    ' With no writable slot the source list is not scanned at all.
                    If intNum > 0 Then
                        For Each sourceObj In sourceList
                            Select Case sourceObj.EditFlag
                                ' A source entry must be Appended, Modified or Registered and have
                                ' a usable send mode; any other entry is skipped without using up
                                ' a slot.
                                Case SrcEnumV345.CEnumDefine.EEditFlag.Appended, SrcEnumV345.CEnumDefine.EEditFlag.Modified, SrcEnumV345.CEnumDefine.EEditFlag.Registered
                                    If IsEnableSendMode(sourceObj) = False Then
                                        Continue For
                                    End If
                                    ' Stops once every slot is used. Continuing the example, a
                                    ' third eligible source entry ends the loop and 2 is returned.
                                    If j >= intNum Then Exit For
                                    ' The slot object is not Nothing, so ConvertItem fills its
                                    ' members in place rather than creating a replacement, and the
                                    ' entry keeps its position in destList.
                                    ConvertItem(sourceObj, .Item(intIndex(j)))
                                    j += 1
                                Case Else
                                    Continue For
                            End Select
                        Next
                    End If
                End If
            End With
            ' j is the number of slots filled, the lesser of the eligible source entries and the slots.
            Return j

        End Function

        ''' <summary>
        ''' SendMode確認:False(V66へは変換しない)
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(source As SrcAdrsV345.CAbbr) As Boolean
            ' Returns False only when WhatIsMySendMode is NotRegistered; every other value returns
            ' True.
            Select Case source.WhatIsMySendMode
                Case SrcEnumV345.CEnumDefine.SendModeType.NotRegistered, _
                     SrcEnumV345.CEnumDefine.SendModeType.NotRegistered, _
                     SrcEnumV345.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function


        ''' <summary>
        ''' V66クラスの変換設定(アイテム)
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(source As SrcAdrsV345.CAbbr, ByRef dest As DefAdrsV66.CAbbr) As DefAdrsV66.CAbbr

            ' When dest is Nothing a new V66 entry is created, and because dest is ByRef the
            ' caller's variable receives it too; otherwise the given object is updated and
            ' returned.
            If dest Is Nothing Then
                dest = New DefAdrsV66.CAbbr
            End If

            With dest

                ' Nested members of dest such as SendConfiguration, FaxConfiguration and their
                ' sub-objects are written into rather than replaced, so they must already exist on
                ' dest; only ReferLicence is replaced below.
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                '送信機能情報(共通部分)
                'NA= ReferLicence
                .ReferLicence = New DefAdrsV66.Parameter.CReferLicence
                ' ReferLicence is rebuilt rather than copied. The use mode is fixed to "Level",
                ' the group number is fixed to "0", and only the possible level comes from the
                ' source, so the source's own use mode and group number are not carried over.
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                With .SendConfiguration
                    'NA=グループ送信機能
                    .SendGroup = source.SendConfiguration.SendGroup

                    'NA=NotificationMode
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification

                        ''NA=EmailMode
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With   'NA

                    'NA=EmailInfo
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With   'NA

                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    'NA=AddressInfo
                    With .AddressInfo
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        ''NA=EmailMode
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With   ''NA

                        ''NA=FtpServerMode
                        With .FtpServerMode
                            .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                            .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                            .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                            .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                            .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                            .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                            .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                        End With   ''NA

                        ''NA=SmbMode
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With   ''NA

                        ''NA=BoxMode
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With   ''NA

                        ''NA=FaxMode
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With   ''NA

                        ''NA=IfaxMode
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With   ''NA

                        ''NA=SipFaxMode
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        ''NA=IPAddressFaxMode
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With   ''NA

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

                        ' S/MIME certificate size and data are copied separately; CertSize is not
                        ' recomputed from CertData here.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With   'NA

                End With

                'Fax機能情報
                With .FaxConfiguration
                    'NA=Networkファクス
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    'NA=ファクス共通
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        'NA=CommLine
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        End With   'NA

                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        'NA=InOutSide
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With   'NA

                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With   'NA

                    'NA=ファクス送信
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                        'NA=Timer
                        With .Timer
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable

                            'NA=TimeAccessValue
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With   'NA
                        End With   'NA

                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With   'NA

                    'NA=Ifax
                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                            'NA=ResolutionCapability
                            With .ResolutionCapability
                                ' Each resolution value is passed to ChengeBoolean as a string, so
                                ' an empty value becomes False instead of raising a conversion
                                ' error.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With   'NA

                            'NA=PaperCapability
                            With .PaperCapability
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With   'NA

                            'NA=Compression
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With   'NA
                        End With

                    End With   'NA
                End With

                ' The edit flag is mapped through CCommon.GetEditFlag rather than copied, because
                ' the V345 and V66 edit flag enums are separate types; it is set last, after every
                ' other field.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Boolean変換
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function ChengeBoolean(strParam As String) As Boolean
            ' An empty string gives False, and so does Nothing, since VB treats Nothing as equal
            ' to "". Otherwise CBool applies: "True" or "False" in any letter case, or a number
            ' where 0 gives False and any other number True, so "1" gives True. Any other text
            ' throws InvalidCastException.
            If strParam = "" Then
                Return False
            End If
            Return CBool(strParam)
        End Function

        ''' <summary>
        ''' V66クラスの変換設定(コレクション)
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(sourceList As SrcAdrsV345.CAbbrCollection) As DefAdrsV66.CAbbrCollection
            ' Unlike CreateCollection, every source entry is converted, including those with send
            ' mode NotRegistered, and each goes through the reflection-based overload, so the
            ' result matches sourceList in count and order.
            Dim conv As New DefAdrsV66.CAbbrCollection
            Dim sourceObj As SrcAdrsV345.CAbbr
            For Each sourceObj In sourceList
                conv.Add(CAbbr.Convert(sourceObj))
            Next
            Return conv
        End Function


        ''' <summary>
        ''' V66クラスの変換設定(アイテム)
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(source As SrcAdrsV345.CAbbr) As DefAdrsV66.CAbbr
            ' Starting from V66 defaults means members the reflection transfer does not fill still
            ' hold a default value.
            Dim dist As New DefAdrsV66.CAbbr
            dist.SetDefault(True)
            ' dist and obj refer to the same instance, so members that Transfer sets through obj
            ' are visible through dist.
            Dim obj As Object = dist
            CTransferByReflection.Transfer(source, obj)
            ' Assigned after the transfer so the mapped value replaces anything the transfer wrote
            ' to EditFlag.
            dist.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dist
        End Function

    End Class

End Namespace
