' Converts address-book data from the V5211 data objects into the V51 ones. CAbbr offers two
' paths. CreateCollection and MoveCollection copy entries field by field through ConvertItem and
' drop any entry whose send mode IsEnableSendMode rejects. Convert builds a defaulted V51 object
' and fills it by reflection. MoveCollection reuses free slots in an existing V51 list instead of
' appending to it. CGroupAbbr and CProgramKey map each entry one to one, and every path ends by
' translating the EditFlag through CCommon.GetEditFlag.
Namespace v5211toV51.Address

    Public Class CAbbr

        ''' <summary>
        ''' Builds a new list that holds only entries with an enabled send mode, in source order.
        ''' Each entry is copied by ConvertItem, and passing Nothing makes ConvertItem allocate a
        ''' fresh V51 object. An empty source gives an empty list.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV5211.Device.Address.CAbbrCollection) As DataObjectV51.Device.Address.CAbbrCollection
            Dim destList As New DataObjectV51.Device.Address.CAbbrCollection

            Dim sourceItem As DataObjectV5211.Device.Address.CAbbr

            For Each sourceItem In sourceList
                If IsEnableSendMode(sourceItem) = True Then
                    destList.Add(ConvertItem(sourceItem, Nothing))
                End If
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Returns how many source entries were written into the V51 list. The result is 0 when
        ''' intStartIndex is past the last index or when no free slot exists at or after it. Items
        ''' before intStartIndex are never scanned or changed.
        ''' </summary>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV5211.Device.Address.CAbbrCollection, _
                                              ByRef destList As DataObjectV51.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer


            '********** MoveCollectionについて **********
            'sourceListに含まれる要素に対し、sourceList内のEditFlagがDeleteで無いものを順次処理対象とし、
            '新Listであるdestに付加されているEditFlagがDelete又はEmptyの要素を置き換える事により、差分を吸収する

            'IntStartIndex引数は、呼出側にて、一度に複数項目を受ける場合に、何項目目から、総項目数のどの点にて処理されるべき項目が存在するかを示す
            'その為、新Listの中からIntStartIndexに満たない項目については、既に処理が完了していることが前提で無視する

            '********** ここまでの説明 **********

            Dim i As Integer, intDestCount As Integer = 0
            Dim arrDestItemNoArray() As Integer = Nothing
            Dim intInsertCount As Integer = 0
            Dim sourceItem As DataObjectV5211.Device.Address.CAbbr

            With destList
                ' Example: with Count 3 and intStartIndex 3 the test fails, nothing is scanned and
                ' 0 is returned.
                If intStartIndex <= .Count - 1 Then          '呼出側で取り込むべき項目開始位置より、現在取り込まれているリストが短い場合、そこには処理対象となる項目は含まれないため、処理を行わない
                    '置き換えできる場所を検索する
                    For i = intStartIndex To .Count - 1
                        ' A slot is free when its V51 flag is Deleted or NotRegistered. Example:
                        ' with Count 6, intStartIndex 2 and flags Deleted, Registered, Deleted,
                        ' NotRegistered at indexes 2 to 5, the result is arrDestItemNoArray = {2,
                        ' 4, 5} and intDestCount 3.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                                ' The array grows by one per hit, and Preserve keeps the indexes
                                ' already recorded. If no slot is found the array stays Nothing,
                                ' which is why the intDestCount check below must guard its use.
                                ReDim Preserve arrDestItemNoArray(intDestCount)  '挿入できる場所を検出した場合はその位置をListに控える
                                arrDestItemNoArray(intDestCount) = i
                                intDestCount += 1
                        End Select

                    Next

                    If intDestCount > 0 Then            '挿入できる場所がある場合
                        For Each sourceItem In sourceList
                            ' Source entries are visited in list order. An entry with any flag
                            ' other than Registered, Appended or Modified is skipped and takes no
                            ' slot.
                            Select Case sourceItem.EditFlag
                                Case DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV5211.Device.Common.CEnumDefine.EEditFlag.Modified
                                    If IsEnableSendMode(sourceItem) Then            '挿入対象項目がEditFlagにて条件を満たす場合、挿入を行い挿入件数をアップする
                                        ' Eligible entries fill the slots in order. In the example
                                        ' the first goes to slot 2, the second to slot 3, and 2 is
                                        ' returned. The slot keeps its object, and ConvertItem
                                        ' overwrites its fields, EditFlag included. Once the slots
                                        ' run out, the remaining entries are not moved.
                                        If intInsertCount >= intDestCount Then Exit For
                                        ' AbbrNo is saved first because ConvertItem copies
                                        ' source.AbbrNo over it. Restoring it afterwards keeps the
                                        ' number tied to that position in the V51 list rather than
                                        ' the source entry's number.
                                        Dim strAbbrNo As String = .Item(arrDestItemNoArray(intInsertCount)).AbbrNo
                                        ConvertItem(sourceItem, .Item(arrDestItemNoArray(intInsertCount)))
                                        .Item(arrDestItemNoArray(intInsertCount)).AbbrNo = strAbbrNo
                                        intInsertCount += 1
                                    End If
                            End Select

                        Next

                    End If

                End If

            End With

            ' With slots {2, 4, 5} and four eligible sources, the function returns 3 and the
            ' fourth source is not placed.
            Return intInsertCount
        End Function

        ''' <summary>
        ''' Returns False only when WhatIsMySendMode equals SendModeType.NotRegistered and True for
        ''' any other value. As a result, CreateCollection and MoveCollection leave out entries with
        ''' no registered send mode.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV5211.Device.Address.CAbbr) As Boolean
            '***************************************
            ' ACU対応のみの送信モード
            ' ファクス転送モード
            ' SIP FAXモード
            '***************************************

            Select Case source.WhatIsMySendMode
                Case DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered _
                    , DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered _
                    , DataObjectV5211.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' Copies a V5211 entry into dest member by member and returns dest. When dest is Nothing a
        ''' new V51 object is allocated, and because dest is ByRef the caller's variable receives it
        ''' too. Nested objects such as SendConfiguration and FaxConfiguration are written through,
        ''' not created, so dest must already hold them.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.Address.CAbbr, _
                                               ByRef dest As DataObjectV51.Device.Address.CAbbr) As DataObjectV51.Device.Address.CAbbr

            If dest Is Nothing Then dest = New DataObjectV51.Device.Address.CAbbr

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is not taken from the source. Every call replaces it with a new
                ' object reset by SetDefault, discarding whatever dest held before.
                .ReferLicence = New DataObjectV51.Device.Address.Parameter.CReferLicence
                .ReferLicence.SetDefault()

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

                        ' These AddressInfo numbers are separate from the top-level AbbrNo. They
                        ' take the source values even when MoveCollection restores the slot's
                        ' top-level AbbrNo afterwards.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData


                    End With

                End With

                ' FaxConfiguration is copied the same way. The ResolutionCapability values are the
                ' only fields in this method that pass through a conversion rather than a direct
                ' assignment.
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
                                ' The V5211 resolution flags are strings. ChengeBoolean turns an
                                ' empty one into False and otherwise relies on CBool, so "True"
                                ' gives True and "0" gives False.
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


                ' The flag is set last and mapped through GetEditFlag, so it replaces whatever
                ' flag dest had. This includes the Deleted or NotRegistered mark of a slot reused
                ' by MoveCollection, so the slot no longer counts as free.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With

            Return dest
        End Function

        ''' <summary>
        ''' 文字列をBooleanに変換する（空文字の場合はFalse）
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <returns></returns>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' Nothing also compares equal to "" in Visual Basic, so a missing value gives False as
            ' well. Any other text that CBool cannot read, such as "yes", raises
            ' InvalidCastException.
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function


        ''' <summary>
        ''' Unlike CreateCollection, this keeps every entry whatever its send mode and converts each
        ''' one through the reflection-based Convert below. An empty source gives an empty list.
        ''' </summary>
        Public Shared Function Convert(ByVal sourceList As DataObjectV5211.Device.Address.CAbbrCollection) As DataObjectV51.Device.Address.CAbbrCollection
            Dim destList As New DataObjectV51.Device.Address.CAbbrCollection

            Dim sourceItem As DataObjectV5211.Device.Address.CAbbr

            For Each sourceItem In sourceList
                destList.Add(Convert(sourceItem))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' SetDefault(True) runs before the transfer, so any member the transfer leaves unset keeps
        ''' its V51 default. The EditFlag is assigned after the transfer, so the mapped flag is the
        ''' final value whatever the transfer wrote.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV5211.Device.Address.CAbbr) As DataObjectV51.Device.Address.CAbbr
            Dim dest As New DataObjectV51.Device.Address.CAbbr

            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class

    Public Class CGroupAbbr

        Public Shared Function Convert(ByVal sourceList As DataObjectV5211.Device.Address.CGroupAbbrCollection) As DataObjectV51.Device.Address.CGroupAbbrCollection
            Dim destList As New DataObjectV51.Device.Address.CGroupAbbrCollection

            Dim sourceItem As DataObjectV5211.Device.Address.CGroupAbbr

            For Each sourceItem In sourceList
                destList.Add(Convert(sourceItem))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Each group keeps its number, name, send group, model and member list. The EditFlag is
        ''' mapped last, as in the CAbbr paths.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV5211.Device.Address.CGroupAbbr) As DataObjectV51.Device.Address.CGroupAbbr
            Dim dest As New DataObjectV51.Device.Address.CGroupAbbr

            dest.SetDefault(True)
            dest.GroupAbbrNo = source.GroupAbbrNo
            dest.Name = source.Name
            dest.SendGroup = source.SendGroup
            ' A new CAbbrNoList is built and filled string by string in source order, so the V51
            ' group gets its own list object. An empty source list gives an empty list.
            dest.AbbrNoList = New DataObjectV51.Device.Address.Parameter.CAbbrNoList
            Dim strValue As String
            For Each strValue In source.AbbrNoList
                dest.AbbrNoList.Add(strValue)
            Next

            dest.Model = source.Model

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function

    End Class

    Public Class CProgramKey
        Public Shared Function Convert(ByVal sourceList As DataObjectV5211.Device.Address.CProgramKeyCollection) As DataObjectV51.Device.Address.CProgramKeyCollection
            Dim destList As New DataObjectV51.Device.Address.CProgramKeyCollection

            Dim sourceItem As DataObjectV5211.Device.Address.CProgramKey

            For Each sourceItem In sourceList
                destList.Add(Convert(sourceItem))
            Next

            Return destList
        End Function

        ''' <summary>
        ''' Follows the same order as CAbbr.Convert: defaults first, then the reflection transfer,
        ''' then the mapped EditFlag overriding whatever the transfer set.
        ''' </summary>
        Public Shared Function Convert(ByVal source As DataObjectV5211.Device.Address.CProgramKey) As DataObjectV51.Device.Address.CProgramKey
            Dim dest As New DataObjectV51.Device.Address.CProgramKey

            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))

            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class


End Namespace
