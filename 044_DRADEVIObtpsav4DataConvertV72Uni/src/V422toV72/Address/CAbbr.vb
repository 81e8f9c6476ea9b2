' Converts abbreviated-address entries from the V422 data objects into V72 ones along three
' routes. CreateCollection builds a new V72 list from the source items whose send mode passes
' IsEnableSendMode, filling each one field by field through ConvertItem. MoveCollection writes
' edited source items back into existing V72 slots that are flagged Changed or Deleted, and keeps
' each slot's own AbbrNo. The two Convert overloads build defaulted V72 objects and fill them
' through CTransferByReflection. Every route maps EditFlag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common

Namespace V422toV72.Address
    ''' <summary>
    ''' All members are Shared and the class holds no fields, so callers need no instance and no
    ''' particular call order.
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' 変換(com => transact)処理
        ''' [Classified]
        ''' </summary>
        ''' <param name="sourceList">com側全項目付き(事実上transact側)</param>
        ''' <returns>新規Unity項目付き(but 初期値つき)</returns>
        Public Shared Function CreateCollection( _
            ByVal sourceList As DataObjectV422.Device.Address.CAbbrCollection) _
            As DataObjectV72.Device.Address.CAbbrCollection

            Dim result As DataObjectV72.Device.Address.CAbbrCollection

            result = New DataObjectV72.Device.Address.CAbbrCollection

            ' Items that fail IsEnableSendMode are dropped, so the result can be shorter than
            ' sourceList and positions need not line up; an empty sourceList gives an empty
            ' collection.
            For Each s As DataObjectV422.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(s) Then
                    ' Passing Nothing makes ConvertItem allocate a new V72 CAbbr; that object is
                    ' not run through SetDefault, so fields ConvertItem does not copy keep the
                    ' values the constructor gives them.
                    result.Add(ConvertItem(s, Nothing))
                End If
            Next
            Return result
        End Function

        ''' <summary>
        ''' 変換(transact => com)処理
        ''' </summary>
        ''' <param name="sourceList">transact側</param>
        ''' <param name="destList">com側：全項目付き</param>
        ''' <returns>変更を実際に行った件数(基本的に常に全部変更するので送りは0)</returns>
        Public Shared Function MoveCollection( _
            ByVal sourceList As DataObjectV422.Device.Address.CAbbrCollection, _
            ByRef destList As DataObjectV72.Device.Address.CAbbrCollection, _
            ByVal intStartIndex As Integer) As Integer

            ' arrEditIndex collects the dest positions that may be overwritten and stays Nothing
            ' until the first hit; comIdx is both its length and the next write position.
            Dim arrEditIndex() As Integer = Nothing
            Dim comIdx As Integer = 0
            ' count is the number of slots actually overwritten and is what the function returns.
            Dim count As Integer = 0
            Dim i As Integer = 0

            With destList
                ' Nothing is converted unless intStartIndex is at or before the last index; in that case
                ' the function returns 0 and destList is left as it was.
                If intStartIndex < .Count Then
                    '編集対象数を取得
                    For i = intStartIndex To .Count - 1
                        ' Only Changed and Deleted slots qualify, and slots with other flags are
                        ' never touched. Example: with intStartIndex 2, Changed at 3 and Deleted
                        ' at 7, arrEditIndex becomes {3, 7} and comIdx becomes 2.
                        Select Case .Item(i).EditFlag
                            Case DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Changed, _
                                DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Deleted

                                ' ReDim Preserve grows the array by one element for each hit and
                                ' keeps the indices already stored.
                                ReDim Preserve arrEditIndex(comIdx)
                                arrEditIndex(comIdx) = i
                                comIdx += 1
                        End Select
                    Next

                    ' When no slot qualified, arrEditIndex is still Nothing; skipping the source
                    ' loop avoids indexing it, and the function returns 0.
                    If comIdx > 0 Then
                        For Each s As DataObjectV422.Device.Address.CAbbr In sourceList

                            ' A source item is used only if it carries Modified, Deleted or
                            ' Registered and also passes IsEnableSendMode; any other item is
                            ' skipped without using up a slot.
                            Select Case s.EditFlag
                                Case DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                    DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                    DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered
                                    ' The n-th qualifying source item goes into the n-th collected
                                    ' slot. For example, slots 3 and 7 take the first and second
                                    ' qualifying items. Once every slot is filled, the remaining
                                    ' source items are not moved.
                                    If IsEnableSendMode(s) Then
                                        ' The bound check runs before any slot is read, so
                                        ' arrEditIndex(count) never goes past the last collected
                                        ' index.
                                        If count >= comIdx Then Exit For
                                        ' ConvertItem overwrites the top-level AbbrNo with the
                                        ' source value, so the slot's own number is saved here and
                                        ' written back after the conversion.
                                        Dim strAbbrNo As String = .Item(arrEditIndex(count)).AbbrNo
                                        ' The slot object is passed as dest and is not Nothing, so
                                        ' ConvertItem fills it in place instead of allocating; its
                                        ' EditFlag becomes the mapped source flag.
                                        ConvertItem(s, .Item(arrEditIndex(count)))
                                        ' After this restore, the slot keeps its number while
                                        ' every other converted field comes from the source item.
                                        .Item(arrEditIndex(count)).AbbrNo = strAbbrNo
                                        count += 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With
            ' Example: two qualifying slots and three qualifying source items return 2; one
            ' qualifying source item returns 1 and leaves the second slot unchanged.
            Return count
        End Function

        ''' <summary>
        ''' 変換可能な項目か判断する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>True:変換可 False:変換不可</returns>
        Private Shared Function IsEnableSendMode( _
            ByVal source As DataObjectV422.Device.Address.CAbbr) As Boolean
            ' Returns False only when WhatIsMySendMode reports NotRegistered; Case Else returns
            ' True for every other send mode.
            Select Case source.WhatIsMySendMode()
                '2.2.0の時代にはなかった送信機能の場合リストに含めない
                Case DataObjectV422.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                    DataObjectV422.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                    DataObjectV422.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' 単品変換
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem( _
            ByVal source As DataObjectV422.Device.Address.CAbbr, _
            ByRef dest As DataObjectV72.Device.Address.CAbbr) _
            As DataObjectV72.Device.Address.CAbbr

            ' An existing dest is modified in place and the same reference is returned; when it is
            ' Nothing, the new instance is also handed back through the ByRef parameter.
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.Address.CAbbr
            End If

            ' Nested objects such as SendConfiguration, AddressInfo and FaxConfiguration are
            ' written into but never created, so they must already exist on both dest and source
            ' or a NullReferenceException follows.
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is always replaced with a new object, so any licence data on dest
                ' is lost; only ReferPossibleLevel comes from source, while UseReferLicence is
                ' fixed to "Level" and ReferGroupNo to "0" whatever the source holds.
                .ReferLicence = New DataObjectV72.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = _
                    source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                With .SendConfiguration
                    .SendGroup = _
                        source.SendConfiguration.SendGroup

                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification

                        .EmailMode.ToInfo = _
                        source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With

                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    .TargetAddressType = source.SendConfiguration.TargetAddressType
                    With .AddressInfo
                        ' Settings for every transport (FTP, SMB, box, fax, i-fax, SIP fax,
                        ' IP-address fax, WebDAV, S/MIME) are copied whatever SendMode says, so
                        ' transports that are not in use carry their source values too.
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        .EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo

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

                        .FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber


                        .IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo


                        .SipFaxMode.PhoneNumber = _
                            source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber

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

                        ' These are the AbbrNo and GroupAbbrNo inside AddressInfo, separate from
                        ' the top-level AbbrNo that MoveCollection restores, so they follow the
                        ' source even when MoveCollection is the caller.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With
                ' Fax settings are copied member by member; the i-fax resolution flags are the
                ' only values passed through an explicit conversion.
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

                    With .IfaxMode.Capability

                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                        With .ResolutionCapability
                            ' Each resolution value is a string in the source; ChengeBoolean turns
                            ' an empty value into False and parses anything else, so "1" gives
                            ' True.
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

                ' EditFlag is mapped last through CCommon.GetEditFlag because the V422 and V72
                ' flag enums are separate types; this overwrites any flag dest already had,
                ' including in MoveCollection.
                .EditFlag = V422toV72.Common.CCommon.GetEditFlag(source.EditFlag)

            End With
            Return dest
        End Function

        Private Shared Function ChengeBoolean( _
            ByVal strParam As String) As Boolean

            ' Under Visual Basic string comparison, a Nothing string also passes this test, so it
            ' returns False instead of reaching CBool.
            If strParam = "" Then
                Return False
            End If
            ' CBool accepts "True" or "False" in any letter case and numeric text, where zero
            ' gives False and nonzero gives True; any other text throws InvalidCastException,
            ' which propagates out through ConvertItem.
            Return CBool(strParam)
        End Function
        ''' <summary>
        ''' 新規の変換処理
        ''' [Classified]
        ''' </summary>
        ''' <param name="sourceList">入力変換項目</param>
        ''' <returns>新規作成された項目全て付き</returns>
        Public Shared Function Convert( _
            ByVal sourceList As DataObjectV422.Device.Address.CAbbrCollection) _
            As DataObjectV72.Device.Address.CAbbrCollection

            Dim result As DataObjectV72.Device.Address.CAbbrCollection

            result = New DataObjectV72.Device.Address.CAbbrCollection

            ' Unlike CreateCollection, no send-mode filter is applied here: each source item
            ' yields exactly one output item, in the same order.
            For Each s As DataObjectV422.Device.Address.CAbbr In sourceList
                result.Add(Convert(s))
            Next

            Return result
        End Function

        ''' <summary>
        ''' 新規変換単品
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks>デフォルト値付き全項目</remarks>
        Public Shared Function Convert( _
            ByVal source As DataObjectV422.Device.Address.CAbbr) _
            As DataObjectV72.Device.Address.CAbbr

            Dim result As DataObjectV72.Device.Address.CAbbr

            result = New DataObjectV72.Device.Address.CAbbr
            ' Defaulting comes first so that members the transfer does not write keep the values
            ' SetDefault(True) gives them.
            result.SetDefault(True) 'インスタンスをデフォルト初期化

            CTransferByReflection.Transfer(source, CObj(result))
            ' EditFlag is assigned after the transfer so that the mapped V72 flag is what remains
            ' in that field.
            result.EditFlag = V422toV72.Common.CCommon.GetEditFlag(source.EditFlag)
            Return result
        End Function

    End Class
End Namespace
