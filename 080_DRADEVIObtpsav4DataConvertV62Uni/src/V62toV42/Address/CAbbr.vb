' Turns V62 address book destinations into V42 destinations in three ways. CreateCollection builds
' a new list from each source whose send mode is not NotRegistered, calling ConvertItem for each
' one. MoveCollection writes converted sources into existing V42 items flagged Appended or
' Modified, reusing those objects instead of adding new ones. Convert maps every source with no
' send mode check. Every path ends by translating the edit flag through CCommon.GetEditFlag, so
' each V42 item carries the matching V42 edit state.
Imports DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V62toV42.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV42.Device.Address.Parameter

Namespace V62toV42.Address
''' <summary>
''' Converts V62 address book destinations to the V42 model. ConvertItem and MoveCollection copy
''' fields one by one. Convert instead runs a reflective transfer over a defaulted V42 object.
''' </summary>
Public Class CAbbr
    ''' <summary>
    ''' 宛先リストコレクション作成(上位バージョン変換用)
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV62.Device.Address.CAbbrCollection) As DataObjectV42.Device.Address.CAbbrCollection

        ' The result always starts as a new empty collection, so an empty source list yields an
        ' empty V42 collection rather than Nothing.
        Dim destList As New DataObjectV42.Device.Address.CAbbrCollection

        For Each source As DataObjectV62.Device.Address.CAbbr In sourceList
            ' Only sources that pass the send mode check are added, and those added keep their
            ' source order. For example, with three sources whose middle one is NotRegistered, the
            ' result holds two items, made from the first and the third.
            If IsEnableSendMode(source) = True Then
                ' Passing Nothing as dest makes ConvertItem allocate a fresh V42 destination for
                ' each source, so no two entries share an object.
                destList.Add(ConvertItem(source, Nothing))
            End If
        Next

        Return destList

    End Function

    ''' <summary>
    ''' 宛先情報をコレクション間で移送
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <param name="destList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV62.Device.Address.CAbbrCollection,
                                          ByRef destList As DataObjectV42.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        ' moveCount counts sources written into slots and is also the next position in
        ' updateIndexs to use; idxCount counts the slots found by the scan.
        Dim moveCount As Integer = 0
        Dim i As Integer
        Dim idxCount As Integer = 0
        ' updateIndexs stays Nothing until the first Appended or Modified item is found, then
        ' grows by one entry per hit.
        Dim updateIndexs() As Integer = Nothing

        ' Scanning runs only when intStartIndex is below Count. Otherwise nothing is moved and
        ' 0 is returned.
        With destList
            '新規、変更を探す
            If intStartIndex <= (.Count - 1) Then
                For i = intStartIndex To (.Count - 1)
                    ' Only V42 items flagged Appended or Modified become slots; this method leaves
                    ' items with any other flag untouched.
                    Select Case .Item(i).EditFlag
                        Case DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV42.Device.Common.CEnumDefine.EEditFlag.Modified
                            '変更、新規のインデックスを控える
                            ReDim Preserve updateIndexs(idxCount)
                            updateIndexs(idxCount) = i
                            idxCount += 1
                    End Select
                Next

                ' When no slot is found, the source list is never read and 0 is returned.
                If idxCount > 0 Then
                    For Each source As DataObjectV62.Device.Address.CAbbr In sourceList
                        ' Unlike the slot scan, a source flagged Deleted also qualifies here; it
                        ' is written into a slot, and ConvertItem carries its Deleted flag into
                        ' that V42 item.
                        If source.EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended OrElse
                            source.EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified OrElse
                            source.EditFlag = DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Deleted Then

                            ' A source whose send mode is NotRegistered is skipped without using
                            ' up a slot.
                            If IsEnableSendMode(source) = True Then
                                ' Sources and slots pair up by order. With slots at 3 and 5, the
                                ' first qualifying source overwrites item 3, the second overwrites
                                ' item 5, and 2 is returned. Qualifying sources beyond the slots
                                ' found are not written.
                                If moveCount >= idxCount Then Exit For
                                ' The existing item is passed as dest, so ConvertItem overwrites
                                ' its fields in place, and any V42 field that ConvertItem does not
                                ' assign keeps the value the item already had.
                                ConvertItem(source, .Item(updateIndexs(moveCount)))
                                moveCount += 1
                            End If

                        End If
                    Next
                End If
            End If

        End With

        ' The returned count is the number of slots overwritten, and it is never larger than the
        ' number of slots found.
        Return moveCount

    End Function

    ''' <summary>
    ''' 上位バージョン送信種類チェック
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV62.Device.Address.CAbbr) As Boolean
        Dim sendMode As DataObjectV62.Device.Common.CEnumDefine.SendModeType

        ' The result depends only on this send mode: NotRegistered gives False and every other
        ' mode gives True.
        sendMode = source.WhatIsMySendMode()

        Select Case sendMode
            Case DataObjectV62.Device.Common.CEnumDefine.SendModeType.NotRegistered,
                  DataObjectV62.Device.Common.CEnumDefine.SendModeType.NotRegistered,
                  DataObjectV62.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
            Case Else
                Return True
        End Select

    End Function

    ''' <summary>
    ''' 単一項目の変換
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <returns>変換先オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV62.Device.Address.CAbbr, ByRef dest As DataObjectV42.Device.Address.CAbbr) As DataObjectV42.Device.Address.CAbbr
        'Newインスタンスの領域準備
        If dest Is Nothing Then
            ' Because dest is ByRef, a newly created object also reaches the caller through its
            ' own variable, not only through the return value.
            dest = New DataObjectV42.Device.Address.CAbbr()
        End If
        With dest
            'オブジェクト単位で変換
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            ' ReferLicence is replaced with a new object rather than filled in, so earlier values
            ' on dest are discarded. UseReferLicence is always set to Level and ReferGroupNo to 0,
            ' and only ReferPossibleLevel comes from the source.
            .ReferLicence = New DataObjectV42.Device.Address.Parameter.CReferLicence
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            ' SendConfiguration and the other nested objects are written into sub-objects that
            ' dest already holds, so those sub-objects must exist on dest before this point.
            .SendConfiguration.SendGroup = source.SendConfiguration.SendGroup

            .SendConfiguration.NotificationMode.IsNotification = source.SendConfiguration.NotificationMode.IsNotification
            .SendConfiguration.NotificationMode.EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo

            .SendConfiguration.EmailInfo.SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
            .SendConfiguration.EmailInfo.ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo

            .SendConfiguration.TargetAddressType = source.SendConfiguration.TargetAddressType

            ' Settings for every transport kind are copied whichever SendMode is selected: email,
            ' FTP, SMB, box, fax, Internet fax, SIP fax, IP address fax and WebDAV. The V42 item
            ' therefore carries all of them.
            .SendConfiguration.AddressInfo.SendMode = source.SendConfiguration.AddressInfo.SendMode
            .SendConfiguration.AddressInfo.EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo

            .SendConfiguration.AddressInfo.FtpServerMode.User = source.SendConfiguration.AddressInfo.FtpServerMode.User
            .SendConfiguration.AddressInfo.FtpServerMode.Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
            .SendConfiguration.AddressInfo.FtpServerMode.Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
            .SendConfiguration.AddressInfo.FtpServerMode.Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
            .SendConfiguration.AddressInfo.FtpServerMode.PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
            .SendConfiguration.AddressInfo.FtpServerMode.IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
            .SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
            .SendConfiguration.AddressInfo.FtpServerMode.IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive

            .SendConfiguration.AddressInfo.SmbMode.Host = source.SendConfiguration.AddressInfo.SmbMode.Host
            .SendConfiguration.AddressInfo.SmbMode.User = source.SendConfiguration.AddressInfo.SmbMode.User
            .SendConfiguration.AddressInfo.SmbMode.Password = source.SendConfiguration.AddressInfo.SmbMode.Password
            .SendConfiguration.AddressInfo.SmbMode.Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder

            .SendConfiguration.AddressInfo.BoxMode.Name = source.SendConfiguration.AddressInfo.BoxMode.Name
            .SendConfiguration.AddressInfo.BoxMode.BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID

            .SendConfiguration.AddressInfo.FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber

            .SendConfiguration.AddressInfo.IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo

            .SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber

            .SendConfiguration.AddressInfo.IPAddressFaxMode.Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
            .SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo

            .SendConfiguration.AddressInfo.WebDavMode.Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
            .SendConfiguration.AddressInfo.WebDavMode.Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
            .SendConfiguration.AddressInfo.WebDavMode.IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
            .SendConfiguration.AddressInfo.WebDavMode.IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
            .SendConfiguration.AddressInfo.WebDavMode.Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
            .SendConfiguration.AddressInfo.WebDavMode.PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
            .SendConfiguration.AddressInfo.WebDavMode.User = source.SendConfiguration.AddressInfo.WebDavMode.User

            ' Destination and group numbers are copied as given, with no renumbering.
            .SendConfiguration.AddressInfo.AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
            .SendConfiguration.AddressInfo.GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

            .SendConfiguration.AddressInfo.SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
            .SendConfiguration.AddressInfo.SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
            .SendConfiguration.AddressInfo.SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
            .SendConfiguration.AddressInfo.SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

            .SendConfiguration.AddressInfo.SmimeData = source.SendConfiguration.AddressInfo.SmimeData

            .FaxConfiguration.NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

            .FaxConfiguration.FaxCommonMode.FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

            .FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
            ' Line is copied first. The check below then reads the source's Line, which must not
            ' be Nothing because Equals is called on it.
            .FaxConfiguration.FaxCommonMode.CommLine.Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
            If source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") OrElse source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4") Then
                ' For Line3 or Line4 the V42 CommLine is set to None. For any other line it is not
                ' assigned here, so it keeps whatever value dest already had.
                .FaxConfiguration.FaxCommonMode.CommLine.CommLine = "None"
            End If

            .FaxConfiguration.FaxCommonMode.IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
            .FaxConfiguration.FaxCommonMode.IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
            .FaxConfiguration.FaxCommonMode.IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

            .FaxConfiguration.FaxCommonMode.InOutSide.Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
            .FaxConfiguration.FaxCommonMode.InOutSide.Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side

            .FaxConfiguration.FaxCommonMode.NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
            .FaxConfiguration.FaxCommonMode.IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck

            .FaxConfiguration.FaxSendMode.IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
            .FaxConfiguration.FaxSendMode.IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
            .FaxConfiguration.FaxSendMode.IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
            .FaxConfiguration.FaxSendMode.IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
            .FaxConfiguration.FaxSendMode.IdSend = source.FaxConfiguration.FaxSendMode.IdSend
            .FaxConfiguration.FaxSendMode.Timer.IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
            .FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
            .FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute

            .FaxConfiguration.FaxSendMode.TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
            .FaxConfiguration.FaxSendMode.TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD

            .FaxConfiguration.IfaxMode.Capability.IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
            ' V62 holds these resolution capabilities as strings and V42 holds them as Boolean.
            ' ChengeBoolean turns an empty string into False.
            .FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
            .FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
            .FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
            .FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
            .FaxConfiguration.IfaxMode.Capability.ResolutionCapability.IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)

            .FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
            .FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
            .FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3

            .FaxConfiguration.IfaxMode.Capability.Compression.IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
            .FaxConfiguration.IfaxMode.Capability.Compression.IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
            .FaxConfiguration.IfaxMode.Capability.Compression.IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
            .FaxConfiguration.IfaxMode.Capability.Compression.IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig

            ' The edit flag is converted last, through CCommon.GetEditFlag, so the V42 item keeps
            ' the source's edit state.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)

        End With
        ' The object returned is the same one held in dest.
        Return dest

    End Function

    ''' <summary>
    ''' バージョン間Boolean判定
    ''' </summary>
    ''' <param name="strParam"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' In Visual Basic a Nothing string compares equal to an empty string, so Nothing also
        ' yields False here.
        If strParam = "" Then
            Return False
        Else
            ' CBool accepts Boolean text such as True or False, and also numeric text, where 0
            ' gives False and any other number gives True. Any other text throws
            ' InvalidCastException.
            Return CBool(strParam)
        End If
    End Function

    ''' <summary>
    ''' リストの変換
    ''' </summary>
    ''' <param name="sourceList">変換元リスト</param>
    ''' <returns>変換先リスト</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As DataObjectV62.Device.Address.CAbbrCollection) As DataObjectV42.Device.Address.CAbbrCollection
        ' Unlike CreateCollection, this applies no send mode filter, so the output has one item
        ' per source in source order.
        Dim temp As New DataObjectV42.Device.Address.CAbbrCollection

        For Each source As DataObjectV62.Device.Address.CAbbr In sourceList
            temp.Add(Convert(source))
        Next

        Return temp
    End Function

    ''' <summary>
    ''' 単一項目の変換
    ''' </summary>
    ''' <param name="source">変換元オブジェクト</param>
    ''' <returns>変換先オブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As DataObjectV62.Device.Address.CAbbr) As DataObjectV42.Device.Address.CAbbr
        Dim temp As New DataObjectV42.Device.Address.CAbbr
        ' Defaults are set before the transfer, so any property the transfer writes replaces its
        ' default.
        temp.SetDefault(True)

        CTransferByReflection.Transfer(source, CObj(temp))
        ' EditFlag is assigned after the transfer, so the value mapped by CCommon.GetEditFlag is
        ' the one that remains.
        temp.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return temp
    End Function
End Class
End Namespace
