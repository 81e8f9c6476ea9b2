' Converts V612 CAbbr address entries into V54 ones, either into a new collection or by
' overwriting objects already present in a V54 list. CreateCollection and MoveCollection both drop
' entries that IsEnableSendMode refuses and hand each remaining entry to ConvertItem. ConvertItem
' copies the send, fax and i-fax settings field by field and maps the edit flag at the end.
' MoveCollection reuses existing destination objects marked appended or modified, and its return
' value tells the caller how many of them were filled. The Convert overloads work differently:
' they convert every entry, start from V54 defaults and copy same-named members by reflection.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV54.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.Common

Namespace V612toV54.Address

    ''' <summary>
    ''' Holds only Shared functions and no fields, so each conversion depends only on its arguments.
    ''' </summary>
    Public Class CAbbr

        '=========================================================================
        ''' <summary>
        ''' 機種変換を行います(全体)
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        '''<create>2012/11/05</create>
        '''<update></update>
        '=========================================================================
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV612.Device.Address.CAbbrCollection) As DataObjectV54.Device.Address.CAbbrCollection

            ' Builds a fresh V54 collection. Entries whose send mode IsEnableSendMode refuses are
            ' dropped, so the result can be shorter than sourceList, and an empty source gives an
            ' empty collection.
            Dim _return As New DataObjectV54.Device.Address.CAbbrCollection

            For Each _source As DataObjectV612.Device.Address.CAbbr In sourceList

                If IsEnableSendMode(_source) Then
                    ' Passing Nothing makes ConvertItem create a new V54 object, which is then
                    ' added in source order.
                    _return.Add(CAbbr.ConvertItem(_source, Nothing))
                End If

            Next

            Return _return

        End Function

        '=========================================================================
        ''' <summary>
        ''' 機種変換を行います
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        '''<create>2012/09/28</create>
        '''<update></update>
        '=========================================================================
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV612.Device.Address.CAbbrCollection, _
                                              ByRef destList As DataObjectV54.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer

            ' Returns how many source entries were written into existing destination objects. No
            ' items are added to or removed from the destination list; only the contents of the
            ' chosen items change.
            Dim _cnt As Integer
            Dim _convertCnt As Integer = 0
            Dim _listConvertIndex() As Integer = Nothing
            Dim _moveCnt As Integer = 0
            ' destList is ByRef but is never reassigned here; only the items inside it are
            ' changed.
            With destList
                ' This runs only when intStartIndex is at most Count - 1; otherwise nothing is
                ' touched and 0 is returned. With Count 5, a start of 3 scans indexes 3 and 4, and
                ' a start of 4 scans index 4.
                If intStartIndex <= .Count - 1 Then
                    ' The first pass records, in ascending order, the indexes of destination items
                    ' flagged Appended or Modified. These are the only slots that may be
                    ' overwritten.
                    For _cnt = intStartIndex To .Count - 1
                        Select Case .Item(_cnt).EditFlag
                            Case DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV54.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' The index array grows by one element per match through ReDim
                                ' Preserve, so after the loop _convertCnt equals its length.
                                ReDim Preserve _listConvertIndex(_convertCnt)
                                _listConvertIndex(_convertCnt) = _cnt
                                _convertCnt = _convertCnt + 1
                            Case Else

                        End Select
                    Next
                    ' With no free slot, no source entry is converted and 0 is returned.
                    If _convertCnt > 0 Then
                        For Each _source As DataObjectV612.Device.Address.CAbbr In sourceList
                            ' Only source entries whose edit flag matches one of the listed cases
                            ' are moved; all other flags fall through with no action.
                            Select Case _source.EditFlag
                                Case DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted
                                    ' Slots are filled in source order until they run out. With
                                    ' free slots {2, 4} and three eligible sources, the first goes
                                    ' to index 2, the second to index 4, the third is skipped, and
                                    ' the function returns 2.
                                    If IsEnableSendMode(_source) AndAlso _moveCnt < _convertCnt Then
                                        ' The existing destination object is passed in, so
                                        ' ConvertItem overwrites its fields and edit flag in place
                                        ' instead of creating a new object.
                                        CAbbr.ConvertItem(_source, .Item(_listConvertIndex(_moveCnt)))
                                        _moveCnt = _moveCnt + 1
                                    End If
                            End Select

                        Next
                    End If
                End If
            End With
            Return _moveCnt

        End Function

        '=========================================================================
        ''' <summary>
        ''' 宛先モードが移行できるか判断する
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        '''<create>2012/12/08</create>
        '''<update></update>
        '=========================================================================
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV612.Device.Address.CAbbr) As Boolean

            ' IP address fax and not-registered send modes are refused and every other mode is
            ' accepted. CreateCollection and MoveCollection use this as their filter; the Convert
            ' overloads do not.
            Select Case source.WhatIsMySendMode()
                Case DataObjectV612.Device.Common.CEnumDefine.SendModeType.IpAddressFax, _
                     DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV612.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False

                Case Else
                    Return True
            End Select

        End Function

        '=========================================================================
        ''' <summary>
        ''' 機種変換を行います(単体)
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        '''<create></create>
        '''<update>2012/10/01</update>
        '=========================================================================
        Public Shared Function ConvertItem(ByVal source As DataObjectV612.Device.Address.CAbbr, ByRef dest As DataObjectV54.Device.Address.CAbbr) As DataObjectV54.Device.Address.CAbbr


            '移動先が空の場合　インスタンスを生成
            If dest Is Nothing Then
                dest = New DataObjectV54.Device.Address.CAbbr
            End If


            ' Nested members such as SendConfiguration, FaxConfiguration and their sub-objects are
            ' written into, not replaced, so they must already exist on dest, whether it was just
            ' constructed or passed in. Only ReferLicence is swapped for a new object.
            With dest

                ' Values are copied one by one. Any field not named here keeps whatever dest
                ' already held, which matters when MoveCollection reuses an existing item.
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse

                ' 4.2 add start
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is rebuilt rather than copied. UseReferLicence is fixed to "Level"
                ' and ReferGroupNo to "0", and only ReferPossibleLevel comes from the source, so a
                ' group number in the source is not carried over.
                .ReferLicence = New DataObjectV54.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"
                ' 4.2 add end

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

                    ' 2014/07/17 追加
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

                        ' change 12/06 ←機種移行仕様に行数記載なし
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With
                        ' change 12/06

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

                        ' These numbers sit inside AddressInfo and are copied separately from the
                        ' top-level AbbrNo assigned earlier.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        ' 12/06
                        ' ●V31
                        ' ・SmimeSetting
                        '   [AddressNo]               → [AddressNo]
                        '   [AddressType]             → [AddressType]
                        '   [CertSize]                → [CertSize]
                        '   [CertData]                → [CertData]
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        '   [SmimeData]               → [SmimeData]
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


                            '[IsResol]等には空が入っている場合がある
                            ' →V61Defaultで値は補完されているが、
                            ' CAbbrが管理登録時のデータで生成済(登録時に項目が足りていないので補完している)の場合
                            ' 新しい端末変換時に古いV61では、後の方のバージョンで追加された項目が無く空となっているため

                            With .ResolutionCapability
                                ' Each V612 resolution flag is a string while its V54 counterpart
                                ' is a Boolean, so the value goes through ChengeBoolean. There
                                ' "true" becomes True and a blank becomes False instead of causing
                                ' a conversion error.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With

                            With .PaperCapability
                                ' The paper and compression flags are assigned directly, without
                                ' going through ChengeBoolean.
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

                ' The V612 and V54 edit flags are different enum types, so the value is mapped
                ' through CCommon.GetEditFlag instead of being assigned directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            End With

            ' Returns the same object that the caller's dest variable now refers to, so the caller
            ' can use either.
            Return dest

        End Function

        '=========================================================================
        ''' <summary>
        ''' 機種変換を行います(単体)
        ''' </summary>
        ''' <param name="strParam"></param>
        ''' <remarks></remarks>
        '''<create>2013/10/08</create>
        '''<update></update>
        '=========================================================================
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            'Trueの場合は"true"
            'Falseの場合は"false"
            If strParam = "" Then
                ' VB string comparison treats Nothing as equal to "", so a missing value also
                ' returns False.
                Return False
            Else
                ' CType accepts "true" or "false" in any letter case, and numeric text where any
                ' nonzero value means True. Any other text raises an InvalidCastException.
                Return CType(strParam, Boolean)
            End If

        End Function


        '######################################################################
        ' 2014/07/28 変換処理を追加
        '######################################################################

        '=========================================================================
        ''' <summary>
        ''' 機種変換を行います
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        '''<create>2014/07/28</create>
        '''<update></update>
        '=========================================================================
        Public Shared Function Convert(ByVal sourceList As DataObjectV612.Device.Address.CAbbrCollection) As DataObjectV54.Device.Address.CAbbrCollection

            ' Unlike CreateCollection, this converts every source entry with no send-mode filter,
            ' so the result has the same count and order as sourceList.
            Dim _return As New DataObjectV54.Device.Address.CAbbrCollection

            For Each _source As DataObjectV612.Device.Address.CAbbr In sourceList

                _return.Add(CAbbr.Convert(_source))

            Next

            Return _return

        End Function

        '=========================================================================
        ''' <summary>
        ''' 機種変換を行います(単体)
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        '''<create>2014/07/28</create>
        '''<update></update>
        '=========================================================================
        Public Shared Function Convert(ByVal source As DataObjectV612.Device.Address.CAbbr) As DataObjectV54.Device.Address.CAbbr

            Dim _return As New DataObjectV54.Device.Address.CAbbr
            ' SetDefault(True) fills the new object first, so any V54 member with no same-named
            ' V612 member keeps its default value.
            _return.SetDefault(True)

            ' Field名、プロパティが同名の物はリフレクション転記
            Dim _dest As Object = _return
            ' The transfer receives an Object-typed reference to the new instance, and what is
            ' returned is _return itself.
            CTransferByReflection.Transfer(source, _dest)

            ' This is set after the transfer, so the edit flag is always the mapped V54 value,
            ' even if reflection copied a member with the same name.
            _return.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return _return

        End Function

    End Class
End Namespace
