' Converts V50 abbreviated-address entries into V512s entries in one of three ways: as a new
' collection, as an in-place update of an existing V512s collection, or through reflection-based
' copying. CreateCollection and MoveCollection both pass each source through IsEnableSendMode and
' map accepted items with ConvertItem. ConvertItem copies the nested send, fax and licence
' settings field by field and normalises a few values on the way. MoveCollection adds no entries:
' it overwrites dest slots already flagged Appended or Modified, in order. The Convert overloads
' do no send-mode filtering and hand each object to CTransferByReflection.Transfer after
' SetDefault.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV512s.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV512s.Common

Namespace V50toV512s.Address

Public Class CAbbr


#Region "Public"
    ''' <summary>
    ''' 全件変換
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV50.Device.Address.CAbbrCollection) As DataObjectV512s.Device.Address.CAbbrCollection
        ' Sources rejected by IsEnableSendMode are skipped, so the result can be shorter than
        ' sourceList and its indexes need not line up with the source's. An empty sourceList
        ' yields an empty collection.
        Dim destList As New DataObjectV512s.Device.Address.CAbbrCollection

        For Each source As DataObjectV50.Device.Address.CAbbr In sourceList

            If IsEnableSendMode(source) = True Then
                ' Passing Nothing makes ConvertItem allocate a fresh V512s entry for each accepted
                ' source item.
                destList.Add(ConvertItem(source, Nothing))
            End If

        Next

        Return destList

    End Function

    ''' <summary>
    ''' 差分変換
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV50.Device.Address.CAbbrCollection, _
                                      ByRef destList As DataObjectV512s.Device.Address.CAbbrCollection, _
                                         ByVal intStartIndex As Integer) As Integer
        Dim intIndex As Integer
        Dim intArrayCtr As Integer = 0
        ' intArray holds the dest indexes that may be overwritten and grows by one element per
        ' ReDim Preserve. intArrayCtr is its length, and i counts the slots already written, which
        ' is also the return value.
        Dim intArray() As Integer = Nothing
        Dim i As Integer = 0
        Dim intCount As Integer

        '初回の変換
        If intStartIndex <= (destList.Count - 1) Then
            '登録・変更されているデータのリストを生成する
            For intIndex = intStartIndex To (destList.Count - 1)
                ' Only dest entries from intStartIndex onward whose flag is Appended or Modified
                ' become target slots; entries with any other flag are left untouched. Example:
                ' destList has 5 entries, intStartIndex is 2, and entries 2, 3 and 4 are flagged
                ' Modified, something else, and Appended; intArray becomes {2, 4} and intArrayCtr
                ' 2.
                If (destList(intIndex).EditFlag = DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Appended) _
                OrElse (destList(intIndex).EditFlag = DataObjectV512s.Device.Common.CEnumDefine.EEditFlag.Modified) Then
                    ReDim Preserve intArray(intArrayCtr)
                    intArray(intArrayCtr) = intIndex
                    intArrayCtr += 1
                End If
            Next

            ' Sources are matched to slots purely by order, not by AbbrNo or position, and sources
            ' flagged Deleted are accepted too. Continuing the example, if three sources qualify,
            ' the first fills slot 2 and the second slot 4, and the function returns 2.
            If intArrayCtr > 0 Then
                '前回送信データ以降のデータを変換
                For Each sourceItem As DataObjectV50.Device.Address.CAbbr In sourceList
                    If (sourceItem.EditFlag = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended) _
                    OrElse (sourceItem.EditFlag = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified) _
                    OrElse (sourceItem.EditFlag = DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Deleted) Then
                        ' A source item rejected here takes no slot, so the next accepted item
                        ' gets the same slot index. Source items qualifying beyond the collected
                        ' slots are not written.
                        If IsEnableSendMode(sourceItem) = True AndAlso i < intArrayCtr Then
                            ' Because dest is not Nothing, ConvertItem writes into the existing
                            ' entry, overwriting its fields and its EditFlag with the flag mapped
                            ' from the source.
                            ConvertItem(sourceItem, destList(intArray(i)))
                            i = i + 1
                        End If
                    End If
                Next
            End If
        End If

        ' intCount stays 0 when intStartIndex is past the last dest index or when no dest entry
        ' from there on is flagged Appended or Modified.
        intCount = i
        Return intCount
    End Function

    ''' <summary>
    ''' Rejects entries whose send mode is None, SipFax, IpAddressFax or WebDav and accepts every
    ''' other mode returned by WhatIsMySendMode. Both CreateCollection and MoveCollection call it,
    ''' so along those paths entries with these modes never reach ConvertItem.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV50.Device.Address.CAbbr) As Boolean

        Select Case source.WhatIsMySendMode()
            Case DataObjectV50.Device.Common.CEnumDefine.SendModeType.None
                Return False

            Case DataObjectV50.Device.Common.CEnumDefine.SendModeType.None
                Return False

            Case DataObjectV50.Device.Common.CEnumDefine.SendModeType.SipFax
                Return False

            Case DataObjectV50.Device.Common.CEnumDefine.SendModeType.IpAddressFax
                Return False

            Case DataObjectV50.Device.Common.CEnumDefine.SendModeType.WebDav
                Return False

            Case Else
                Return True

        End Select

    End Function

#End Region

#Region "Public ConvertItem"

    ''' <summary>
    ''' Returns the same object that dest refers to. When dest is Nothing, a new V512s entry is
    ''' created, and because dest is ByRef the caller's variable is set to it as well. The nested
    ''' With blocks dereference dest's sub-objects, such as SendConfiguration and FaxConfiguration
    ''' and their children, so those must already exist on dest; ReferLicence is the only sub-object
    ''' created here. The matching source sub-objects must also be non-null.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.Address.CAbbr, _
                           ByRef dest As DataObjectV512s.Device.Address.CAbbr) As DataObjectV512s.Device.Address.CAbbr

        If dest Is Nothing Then dest = New DataObjectV512s.Device.Address.CAbbr

        '***** CAbbr *****
        With dest

            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            ' ReferLicence is always replaced rather than updated. UseReferLicence is fixed to
            ' "Level" and ReferGroupNo to "0", and only ReferPossibleLevel comes from the source,
            ' so any group setting held by the source or by a reused dest is lost.
            .ReferLicence = New CReferLicence
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            '***** SendConfiguration *****
            With .SendConfiguration

                .SendGroup = source.SendConfiguration.SendGroup

                '***** SendConfiguration.NotificationMode *****
                With .NotificationMode
                    .IsNotification = source.SendConfiguration.NotificationMode.IsNotification

                    '***** SendConfiguration.NotificationMode.EmailMode *****
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With

                End With

                '***** SendConfiguration.EmailInfo *****
                With .EmailInfo

                    .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                    .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo

                End With


                '***** SendConfiguration.TargetAddressType *****
                .TargetAddressType = source.SendConfiguration.TargetAddressType


                '***** SendConfiguration.AddressInfo *****
                With .AddressInfo

                    .SendMode = source.SendConfiguration.AddressInfo.SendMode

                    '***** SendConfiguration.AddressInfo.EmailMode *****
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                    End With

                    '***** SendConfiguration.AddressInfo.FtpServerMode *****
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

                    '***** SendConfiguration.AddressInfo.SmbMode *****
                    With .SmbMode

                        .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                        .User = source.SendConfiguration.AddressInfo.SmbMode.User
                        .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                        .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder

                    End With

                    '***** SendConfiguration.AddressInfo.BoxMode *****
                    With .BoxMode

                        .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                        .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID

                    End With

                    '***** SendConfiguration.AddressInfo.FaxMode *****
                    With .FaxMode

                        .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber

                    End With

                    '***** SendConfiguration.AddressInfo.IfaxMode *****
                    With .IfaxMode

                        .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo

                    End With

                    '***** SendConfiguration.AddressInfo.SipFaxMode *****
                    With .SipFaxMode

                        .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber

                    End With

                    '***** SendConfiguration.AddressInfo.IPAddressFaxMode *****
                    With .IPAddressFaxMode

                        .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo

                    End With

                    '***** SendConfiguration.AddressInfo.WebDav *****
                    With .WebDavMode

                        .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                        .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                        .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                        .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                        .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                        .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                        .User = source.SendConfiguration.AddressInfo.WebDavMode.User

                    End With

                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    ' SmimeData is assigned as a whole value, while SmimeSetting's four members
                    ' are copied one by one into the SmimeSetting object that dest already holds.
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                End With

            End With


            '***** FaxConfiguration *****
            With .FaxConfiguration


                ' Of NetworkFaxMode, only Model is set here.
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model '230J対策

                '***** FaxConfiguration.FaxCommonMode *****
                With .FaxCommonMode

                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                    '***** FaxConfiguration.FaxCommonMode.CommLine *****
                    With .CommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                    End With

                    .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                    .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                    .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                    'V34,F組合せNG制御
                    If (.IsV34ModemOFF = False) AndAlso (.IsEcmOFF = True) Then
                        ' This runs after both flags are copied, so it acts on the source values:
                        ' with the V.34 modem on, ECM cannot stay off. Example: source
                        ' IsV34ModemOFF False and IsEcmOFF True gives dest IsEcmOFF False. With
                        ' IsV34ModemOFF True, an IsEcmOFF of True is kept.
                        .IsEcmOFF = False
                    End If

                    '***** FaxConfiguration.FaxCommonMode.InOutSide *****
                    With .InOutSide
                        .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                        .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                    End With

                    .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                    .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck

                End With

                '***** FaxConfiguration.FaxSendMode *****
                With .FaxSendMode

                    .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                    .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                    .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                    .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                    .IdSend = source.FaxConfiguration.FaxSendMode.IdSend

                    '***** FaxConfiguration.FaxSendMode.Timer *****
                    With .Timer
                        .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable

                        '***** FaxConfiguration.FaxSendMode.TimeAccessValue *****
                        With .TimeAccessValue
                            .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                            .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                        End With

                    End With

                    .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                    .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD

                End With

                '***** FaxConfiguration.IfaxMode *****
                With .IfaxMode

                    '***** FaxConfiguration.IfaxMode.Capability *****
                    With .Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                        '***** FaxConfiguration.IfaxMode.Capability.ResolutionCapability *****
                        With .ResolutionCapability
                            ' The V50 resolution flags are strings and are converted with
                            ' ChengeBoolean. The paper and compression flags below are already
                            ' Boolean and are copied as they are.
                            .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                        End With

                        '***** FaxConfiguration.IfaxMode.Capability.PaperCapability *****
                        With .PaperCapability
                            .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                            .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                            .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                        End With

                        '***** FaxConfiguration.IfaxMode.Capability.Compression *****
                        With .Compression

                            .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                            .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                            .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                            .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig

                        End With


                    End With

                End With

            End With


            '共通項目
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)

        End With

        Return dest

    End Function

    ''' <summary>
    ''' True -> True, False -> False, "" -> False
    ''' </summary>
    ''' <param name="strParam"></param>
    ''' <returns>bool</returns>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        Dim blnRet As Boolean

        ' VB string comparison treats Nothing as equal to "", so a Nothing input also yields False
        ' without reaching CType.
        If strParam = "" Then
            blnRet = False

        Else
            ' CType to Boolean accepts "True" and "False" in any letter case, and numeric text
            ' where any nonzero value gives True and "0" gives False. Any other text throws
            ' InvalidCastException, which propagates out of ConvertItem.
            blnRet = CType(strParam, Boolean)

        End If

        Return blnRet
    End Function

#End Region

#Region "Convert"

    ''' <summary>
    ''' Unlike CreateCollection, this applies no send-mode filter, so the result has exactly one
    ''' entry per source item, in the same order.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As DataObjectV50.Device.Address.CAbbrCollection) As DataObjectV512s.Device.Address.CAbbrCollection
        Dim destList As New DataObjectV512s.Device.Address.CAbbrCollection

        For Each source As DataObjectV50.Device.Address.CAbbr In sourceList
            destList.Add(Convert(source))
        Next

        Return destList

    End Function

    ''' <summary>
    ''' SetDefault runs first, so any member that Transfer does not set keeps its default. EditFlag
    ''' is assigned last, so the value mapped by CCommon.GetEditFlag is the one that remains,
    ''' whatever Transfer did with that member.
    ''' </summary>
    Public Shared Function Convert(ByVal source As DataObjectV50.Device.Address.CAbbr) As DataObjectV512s.Device.Address.CAbbr
        Dim dest As New DataObjectV512s.Device.Address.CAbbr

        dest.SetDefault(True)
        CTransferByReflection.Transfer(source, CType(dest, Object))
        dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function

#End Region

End Class


End Namespace
