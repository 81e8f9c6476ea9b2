' Converts address book entries from the V401 data objects into V613 ones, either as new
' collections or by overwriting chosen slots of an existing V613 collection. CreateCollection and
' MoveCollection both pass each entry through IsEnableSendMode and leave the field-by-field copy
' to ConvertItem. ConvertItem writes into the nested objects of the target, replaces the reference
' licence with fixed values and turns string resolution flags into Boolean through ChengeBoolean.
' The two Convert overloads take a separate path: defaults followed by a reflection copy, with no
' send mode check. Every path ends by mapping the edit flag through CCommon.GetEditFlag.
Namespace V401toV613.Address

    ''' <summary>
    ''' アドレス帳変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

        ''' <summary>
        ''' Builds a new collection from the entries whose send mode exists in the newer format.
        ''' Entries with syrivo, bt_ftp or bt_smb are dropped, so the result can be shorter than
        ''' the source. An empty source gives an empty collection.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV401.Device.Address.CAbbrCollection) As DataObjectV613.Device.Address.CAbbrCollection

            Dim dest As New DataObjectV613.Device.Address.CAbbrCollection()
            Dim destItem As DataObjectV613.Device.Address.CAbbr

            ' Source order is kept and rejected entries leave no gap, so result index n holds the
            ' n-th accepted source entry. A source entry is rejected only when IsEnableSendMode
            ' returns False.
            For Each sourceSubItem As DataObjectV401.Device.Address.CAbbr In sourceList
                'SendModeがBtのアドレス帳は対象外
                If Not IsEnableSendMode(sourceSubItem) Then

                Else
                    ' destItem is reset on each pass because ConvertItem takes it ByRef and
                    ' creates an object only when it is Nothing. Without the reset, each later
                    ' entry would overwrite the first object and the collection would hold that
                    ' one instance repeatedly.
                    destItem = Nothing
                    dest.Add(ConvertItem(sourceSubItem, destItem))
                End If
            Next

            Return dest

        End Function

        ''' <summary>
        ''' Returns how many slots were written. Example: destList has 5 entries, intStartIndex is
        ''' 2, and entries 2 and 4 are Appended, so addIndex becomes {2, 4}. With three eligible
        ''' source entries, the first goes to slot 2, the second to slot 4, the third ends the loop,
        ''' and 2 is returned.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV401.Device.Address.CAbbrCollection, _
         ByRef destList As DataObjectV613.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            ' addIndex stays Nothing until a slot matches and then grows by one element per match,
            ' so listIndex always equals its length and caps how many entries can be moved.
            Dim addIndex As Integer() = Nothing
            Dim listIndex As Integer = 0
            Dim i As Integer
            Dim moveCount As Integer = 0
            Dim sourceSubItem As DataObjectV401.Device.Address.CAbbr

            With destList
                ' Nothing is written and 0 is returned when intStartIndex is past the last index.
                If intStartIndex <= .Count - 1 Then
                    ' Only the Appended and Deleted flags mark a destination slot as reusable.
                    ' Slots with any other flag are never written, even inside the scanned range.
                    For i = intStartIndex To .Count - 1
                        Select Case .Item(i).EditFlag
                            Case DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV613.Device.Common.CEnumDefine.EEditFlag.Deleted
                                'アドレス帳に追加、削除するアドレス帳だけを追加
                                ReDim Preserve addIndex(listIndex)
                                addIndex(listIndex) = i
                                listIndex += 1
                        End Select
                    Next

                    ' Skipping the source pass when nothing matched also keeps addIndex, which is
                    ' still Nothing then, from being indexed.
                    If listIndex > 0 Then
                        For Each sourceSubItem In sourceList

                            ' Source entries with any flag other than these three are passed over
                            ' and do not use up a slot.
                            Select Case sourceSubItem.EditFlag
                                Case DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Modified, DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    'アドレス帳に追加、更新、削除するアドレス帳だけを追加
                                    If Not IsEnableSendMode(sourceSubItem) Then

                                    Else
                                        ' The n-th eligible source entry overwrites the n-th
                                        ' recorded slot; eligible entries beyond the recorded slots
                                        ' are not moved. The slot object is not Nothing, so its
                                        ' fields are overwritten in place.
                                        If moveCount >= listIndex Then Exit For
                                        ' ConvertItem copies AbbrNo from the source entry, so the
                                        ' slot's own number is saved here and put back right
                                        ' after. The slot keeps its number while every other field
                                        ' it sets, including the edit flag, comes from the source.
                                        Dim strAbbrNo As String = .Item(addIndex(moveCount)).AbbrNo
                                        ConvertItem(sourceSubItem, .Item(addIndex(moveCount)))
                                        .Item(addIndex(moveCount)).AbbrNo = strAbbrNo
                                        moveCount = moveCount + 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With

            Return moveCount

        End Function

        ''' <summary>
        ''' AbbrのSendModeが、V6.1.3の定義に存在しない場合False
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV401.Device.Address.CAbbr) As Boolean
            ' Returns False only when WhatIsMySendMode reports NotRegistered. Every other send
            ' mode returns True, so the entry is converted.
            Select Case source.WhatIsMySendMode()
                Case DataObjectV401.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DataObjectV401.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DataObjectV401.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        '2011/01/25　不具合修正
        ''' <summary>
        ''' 代入関数
        ''' </summary>
        ''' <param name="source">入力元</param>
        ''' <param name="dest">代入先</param>
        ''' <returns>代入先</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.Address.CAbbr,
                   ByRef dest As DataObjectV613.Device.Address.CAbbr) As DataObjectV613.Device.Address.CAbbr

            ' Because dest is ByRef, a newly created object is also handed back to the caller's
            ' variable. A non-Nothing dest is updated in place and keeps any field this method
            ' does not set.
            If dest Is Nothing Then
                dest = New DataObjectV613.Device.Address.CAbbr()
            End If

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is replaced by a new object rather than filled in, and only the
                ' level comes from the source. UseReferLicence becomes Level and ReferGroupNo
                ' becomes 0 for every converted entry, whatever the source held.
                .ReferLicence = New DataObjectV613.Device.Address.Parameter.CReferLicence()
                '2012/01/13 Add Start
                .ReferLicence.UseReferLicence = "Level"
                '2012/01/13 Add End
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                '2012/01/13 Add Start
                .ReferLicence.ReferGroupNo = "0"
                '2012/01/13 Add End

                With .SendConfiguration
                    ' From here on, the nested With blocks write into the sub-objects dest already
                    ' holds instead of creating them. dest therefore needs SendConfiguration,
                    ' FaxConfiguration and their parts present, or these lines fail with a null
                    ' reference.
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
                        ' SendMode is copied unchanged. Filtering on send mode is done only by
                        ' CreateCollection and MoveCollection before this method is called.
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
                        '2012/01/30 Modify Start 
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With
                        '2012/01/30 Modify End 

                        '2013/02/28 Add Start
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With
                        '2013/02/28 Add End

                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        ' The address info carries its own AbbrNo and GroupAbbrNo, copied
                        ' separately from the entry-level AbbrNo set at the top. MoveCollection
                        ' restores only the entry-level number, so these two always follow the
                        ' source.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With
                        '2013/6/28 ADD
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
                                ' Hour and minute are copied as they are, with no range check, so
                                ' any value the source holds passes through.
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
                                ' The V401 resolution flags are strings and the V613 ones are
                                ' Boolean. ChengeBoolean maps an empty or missing value to False
                                ' instead of failing on it.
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
                ' The edit flag is set last and mapped rather than assigned directly, because V401
                ' and V613 each define their own EEditFlag enumeration.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Nothing or an empty string gives False, since Visual Basic treats Nothing as equal to an
        ''' empty string. Otherwise Visual Basic conversion rules apply: True or False in any letter
        ''' case and numeric text are accepted, so "0" gives False and "1" gives True. Any other
        ''' text throws InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            If strParam = "" Then
                Return False
            End If
            Return CType(strParam, Boolean)

        End Function

        ''' <summary>
        ''' アドレス帳変換関数
        ''' </summary>
        ''' <param name="sourceList">変換元アドレス帳リスト</param>
        ''' <returns>変換後アドレス帳リスト</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV401.Device.Address.CAbbrCollection) As DataObjectV613.Device.Address.CAbbrCollection
            ' Unlike CreateCollection, this converts every source entry with no send mode check,
            ' producing one new object per entry in source order through the reflection-based
            ' single-entry overload.
            Dim destItem As DataObjectV613.Device.Address.CAbbrCollection

            destItem = New DataObjectV613.Device.Address.CAbbrCollection()

            For Each sourceSubItem As DataObjectV401.Device.Address.CAbbr In sourceList
                destItem.Add(Convert(sourceSubItem))
            Next

            Return destItem
        End Function

        ''' <summary>
        ''' アドレス帳変換関数
        ''' </summary>
        ''' <param name="source">変換元アドレス帳</param>
        ''' <returns>変換後アドレス帳</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV401.Device.Address.CAbbr) As DataObjectV613.Device.Address.CAbbr
            Dim dest As DataObjectV613.Device.Address.CAbbr

            dest = New DataObjectV613.Device.Address.CAbbr

            ' Defaults are applied first, so any V613 property the reflection transfer does not
            ' write keeps its default value.
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CType(dest, Object))
            ' The flag is assigned after the transfer, so the mapped value replaces whatever the
            ' transfer may have written to EditFlag.
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class
End Namespace
