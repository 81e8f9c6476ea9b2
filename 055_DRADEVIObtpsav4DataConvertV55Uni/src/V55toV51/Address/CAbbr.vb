' Converts address-book abbreviation entries from the V55 data objects to the V51 data objects.
' CreateCollection and MoveCollection both filter sources through IsEnableSendMode and copy each
' kept entry with ConvertItem. ConvertItem maps fields explicitly and turns the V55 resolution
' strings into Booleans through ChengeBoolean. MoveCollection differs in that it reuses Deleted or
' NotRegistered slots of an existing V51 list instead of building a new one, and each slot keeps
' its own AbbrNo. The two Convert overloads are a separate path: they take every entry unfiltered
' and copy it with CTransferByReflection onto a defaulted V51 object. Every path ends by mapping
' EditFlag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV51.Common


Namespace V55toV51.Address
    ''' <summary>
    ''' クラス変換抽象クラス
    ''' </summary>
    Public Class CAbbr
        ''' <summary>
        ''' DataObject〜リスト変換関数
        ''' </summary>
        ''' <param name = "sourceList">変換前DataObjectコレクション</param>
        ''' <returns>変換後DataObjectコレクション</returns>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbrCollection

            ' A new list is returned even when sourceList is empty, so the caller gets an empty
            ' collection rather than Nothing.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbrCollection()
            For Each source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbr In sourceList
                ' Entries whose send mode is NotRegistered are dropped here. Unlike
                ' MoveCollection, the source EditFlag is not checked, so an entry flagged Deleted
                ' is still converted if its send mode passes.
                If IsEnableSendMode(source) Then
                    ' Passing Nothing makes ConvertItem allocate a new V51 entry, so each added
                    ' item is a separate object.
                    destList.Add(CAbbr.ConvertItem(source, CType(Nothing, DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbr)))
                End If
            Next
            Return destList
        End Function

        ''' <summary>
        ''' DataObject〜既存リスト移動関数
        ''' </summary>
        ''' <param name = "sourceList">変換前DataObjectコレクション</param>
        ''' <param name = "destList">変換後DataObjectコレクション</param>
        ''' <param name = "intStartIndex">開始インデックス</param>
        ''' <returns>移動件数</returns>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbrCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            Dim i As Integer, intCount As Integer
            ' intIndexList holds the destList indices of reusable slots in ascending order. It
            ' stays Nothing when none are found, and intCount is its length.
            Dim intIndexList() As Integer = Nothing
            intCount = 0
            ' intMoveCount is also the position in intIndexList of the next slot to fill.
            Dim intMoveCount As Integer = 0

            With destList
                ' When intStartIndex is Count or higher, nothing is scanned and 0 is returned
                ' without touching destList. For example, with 10 entries, start index 9 scans
                ' slot 9, while start index 10 scans none.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        ' Only slots flagged Deleted or NotRegistered may be overwritten;
                        ' Registered, Appended or Modified entries already in destList are left
                        ' alone.
                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                 DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                                ' The array grows by one element per free slot, and ReDim Preserve
                                ' keeps the indices already recorded.
                                ReDim Preserve intIndexList(intCount)
                                intIndexList(intCount) = i
                                intCount += 1
                        End Select
                    Next

                    ' Example: destList has 6 entries, intStartIndex is 1, and slots 2 and 5 are
                    ' Deleted, so intIndexList is {2, 5} and intCount is 2. If sourceList holds
                    ' three eligible entries, the first fills slot 2 and the second fills slot 5.
                    ' The third is not placed, and 2 is returned.
                    If intCount > 0 Then
                        For Each source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbr In sourceList
                            ' Stops once every free slot has been filled, so surplus eligible
                            ' source entries are left out and only show up as a returned count
                            ' lower than the caller expected.
                            If intMoveCount >= intCount Then Exit For
                            ' Only source entries flagged Registered, Appended or Modified are
                            ' moved. Any other flag skips the entry without using up a slot.
                            Select Case source.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' The entry must also pass the send-mode check, the same
                                    ' filter CreateCollection applies.
                                    If IsEnableSendMode(source) Then
                                        ' ConvertItem overwrites AbbrNo with the source number, so
                                        ' the slot's own number is saved first and written back
                                        ' afterwards. The moved entry therefore takes over the
                                        ' slot's number, while its other fields come from the
                                        ' source.
                                        Dim strAbbrNo As String = .Item(intIndexList(intMoveCount)).AbbrNo
                                        ' The existing slot object is passed, so ConvertItem fills
                                        ' it rather than allocating a new entry.
                                        ConvertItem(source, .Item(intIndexList(intMoveCount)))
                                        .Item(intIndexList(intMoveCount)).AbbrNo = strAbbrNo
                                        intMoveCount += 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With

            ' Returns how many slots were filled, from 0 up to intCount. It is 0 when the start
            ' index is past the end, when no slot is free, or when no source entry qualifies.
            Return intMoveCount
        End Function

        ''' <summary>
        ''' 引数の型と異なった値がある場合、falseを戻す
        ''' </summary>
        ''' <param name = "Source">変換前インスタンス</param>
        ''' <returns >True:変換対応可 False:変換不可</returns>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbr) As Boolean
            ' Returns False only when WhatIsMySendMode yields NotRegistered; the listed delivery
            ' modes and every unlisted value return True.
            Select Case source.WhatIsMySendMode()
                Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.SendModeType.EMAIL, _
                     DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.SendModeType.FTP, _
                     DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.SendModeType.SMB, _
                     DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.SendModeType.BOX, _
                     DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.SendModeType.FAX, _
                     DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.SendModeType.IFAX, _
                     DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.SendModeType.WEBDAV, _
                     DRADEVIO.bt.psa.v4.DataObjectV55.Device.Common.CEnumDefine.SendModeType.SIPFAX
                    Return True
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' リスト〜DataObject変換関数
        ''' </summary>
        ''' <param name = "sourceList">変換前（情報）</param>
        ''' <param name = "e">変換後（情報）</param>
        ''' <returns>DataObject</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbr, _
                                           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbr

            ' When dest is Nothing, a new entry is created and handed back both through the ByRef
            ' parameter and as the return value. A non-Nothing dest is overwritten in place, which
            ' MoveCollection relies on.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbr()
            End If

            ' The nested With blocks below write into sub-objects that dest already holds, such as
            ' SendConfiguration, FaxConfiguration and their children. None of them is created
            ' here, so dest must arrive with them present.
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is replaced with a new object rather than filled from the source.
                ' Only ReferPossibleLevel comes from the source; UseReferLicence is set to "Level"
                ' and ReferGroupNo to "0" whatever the source held.
                .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.Parameter.CReferLicence()
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' Settings for every delivery mode are copied regardless of which SendMode is
                ' active: email, FTP, SMB, box, fax, Internet fax, SIP fax, IP-address fax and
                ' WebDAV. Inactive modes therefore carry their source values too.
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

                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        ' SmimeSetting keeps its existing object and receives the four values one
                        ' by one, while SmimeData is assigned directly from the source.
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
                                ' The V55 resolution flags are strings, while V51 expects
                                ' Booleans. ChengeBoolean maps an empty string to False and
                                ' otherwise uses CBool, so "True" or "1" gives True and "0" gives
                                ' False.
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

                ' EditFlag is translated through CCommon.GetEditFlag because the V55 and V51 flag
                ' enums are distinct types.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Turns a V55 resolution string into a Boolean for ConvertItem. A value CBool cannot
        ''' parse, such as "abc", raises InvalidCastException and stops the whole conversion. In
        ''' Visual Basic a Nothing string compares equal to "", so Nothing yields False.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function

        ''' <summary>
        ''' DataObject〜リスト変換関数
        ''' </summary>
        ''' <param name = "sourceList">変換前DataObjectコレクション</param>
        ''' <returns>変換後DataObjectコレクション</returns>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbrCollection

            ' Unlike CreateCollection, no send-mode filter is applied: every source entry,
            ' including NotRegistered ones, produces one V51 entry in the same order.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbrCollection()
            For Each source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbr In sourceList
                destList.Add(CAbbr.Convert(source))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' リスト〜DataObject変換関数
        ''' </summary>
        ''' <param name = "sourceList">変換前（情報）</param>
        ''' <param name = "e">変換後（情報）</param>
        ''' <returns>DataObject</returns>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbr
            Dim dest As DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbr
            dest = New DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address.CAbbr
            ' Defaults are applied first, so any member the reflection copy leaves untouched keeps
            ' the value SetDefault gave it.
            dest.SetDefault(True)

            CTransferByReflection.Transfer(source, CObj(dest))
            ' Set after Transfer so that the mapped flag is the final value, whatever Transfer
            ' wrote to EditFlag.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function
    End Class

End Namespace
