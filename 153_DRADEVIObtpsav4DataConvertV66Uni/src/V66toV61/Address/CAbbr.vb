' Converts V66 CAbbr address entries into their V61 counterparts in three ways. CreateCollection
' drops entries whose send mode is FTP, NotRegistered or IPADDRESSFAX and converts the rest field
' by field through ConvertItem into new objects. MoveCollection instead reuses V61 entries already
' flagged Modified or Deleted, from a start index onward, and fills them in order with eligible
' V66 entries while each slot keeps its own AbbrNo. The Convert overloads convert every entry
' without filtering, seeding each V61 object with SetDefault(True) and then
' CTransferByReflection.Transfer. In all paths the V61 EditFlag comes from
' Common.CCommon.GetEditFlag applied to the V66 flag.
Option Explicit On
Option Strict On


Namespace V66toV61.Address
''' <summary>
''' 短縮設定
''' </summary>
Public Class CAbbr

    ''' <summary>
    ''' 短縮設定
    ''' </summary>
    ''' <param name="sourceList">変換元コレクション</param>
    ''' <returns>変換後コレクション</returns>
    Public Shared Function CreateCollection(sourceList As DataObjectV66.Device.Address.CAbbrCollection) As DataObjectV61.Device.Address.CAbbrCollection
        ' Each kept entry becomes a new V61 object because ConvertItem is given Nothing; an empty
        ' source list gives an empty collection.
        Dim result As New DataObjectV61.Device.Address.CAbbrCollection

        For Each source As DataObjectV66.Device.Address.CAbbr In sourceList
            ' Entries rejected by IsEnableSendMode are left out, so the result can be shorter than
            ' sourceList and positions need not line up.
            If IsEnableSendMode(source) Then
                result.Add(ConvertItem(source, Nothing))
            End If
        Next
        Return result
    End Function
    ''' <summary>
    ''' Returns how many V61 slots were overwritten, and 0 when intStartIndex is past the end or no
    ''' slot from it onward is flagged Modified or Deleted. Example: destList has 5 items,
    ''' intStartIndex is 1, and items 1 to 4 are Registered, Modified, Deleted, Modified, so the
    ''' slots are {2, 3, 4}. With four eligible V66 entries, the first three fill slots 2, 3 and 4,
    ''' the fourth is not moved, and 3 is returned.
    ''' </summary>
    Public Shared Function MoveCollection(sourceList As DataObjectV66.Device.Address.CAbbrCollection, ByRef destList As DataObjectV61.Device.Address.CAbbrCollection, intStartIndex As Integer) As Integer
        Dim intIndex As Integer
        Dim intDestIndex As Integer = 0
        Dim intAddIndex As Integer
        ' Holds the destList indexes of reusable slots in ascending order. It grows by one element
        ' per slot through ReDim Preserve and stays Nothing when no slot is found.
        Dim aryIndex() As Integer = Nothing
        Dim intCount As Integer = 0
        Dim DestList1 As DataObjectV61.Device.Address.CAbbrCollection

        ' Only a local alias: the slot objects are changed through it in place, and the destList
        ' reference itself is never reassigned.
        DestList1 = destList

        ' intCount is still 0 here, so this returns 0.
        If intStartIndex > DestList1.Count - 1 Then
            Return intCount
        End If

        For intIndex = intStartIndex To DestList1.Count - 1
            ' Only Modified and Deleted entries count as free slots; entries with any other flag
            ' are left untouched.
            Select Case DestList1.Item(intIndex).EditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Modified
                    ReDim Preserve aryIndex(intCount)
                    aryIndex(intCount) = intIndex
                    intCount += 1
                Case DRADEVIO.bt.psa.v4.DataObjectV61.Device.Common.CEnumDefine.EEditFlag.Deleted
                    ReDim Preserve aryIndex(intCount)
                    aryIndex(intCount) = intIndex
                    intCount += 1
                Case Else
            End Select
        Next

        ' With no slot to write into, sourceList is not read at all.
        If intCount <= 0 Then
            Return intDestIndex
        End If

        Dim Source1 As DataObjectV66.Device.Address.CAbbr
        For Each Source1 In sourceList
            ' Only V66 entries that are Registered, Appended or Modified are moved, and of those
            ' only the ones IsEnableSendMode accepts; any other entry is skipped without using a
            ' slot.
            Select Case Source1.EditFlag
                Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Registered,
                        DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended,
                        DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified
                    If IsEnableSendMode(Source1) Then
                        ' The slot object is filled in place, so fields ConvertItem does not set
                        ' keep their previous values. Once every slot is filled, the remaining
                        ' items are not moved.
                        If intDestIndex >= intCount Then Exit For
                        ' ConvertItem overwrites AbbrNo with the source's number, so the slot's
                        ' own number is saved here and put back after the call. The slot's
                        ' EditFlag is still replaced by the mapped source flag, so a Deleted slot
                        ' ends up with the V66 entry's flag.
                        Dim strAbbrNo As String = DestList1.Item(aryIndex(intDestIndex)).AbbrNo
                        ConvertItem(Source1, DestList1.Item(aryIndex(intDestIndex)))
                        DestList1.Item(aryIndex(intDestIndex)).AbbrNo = strAbbrNo
                        intDestIndex += 1
                    End If

            End Select


        Next

        ' Clears only the local alias; the caller's collection and the filled slots are
        ' unaffected.
        DestList1 = Nothing
        Return intDestIndex
    End Function
    ''' <summary>
    ''' Returns False for the send modes FTP, NotRegistered and IPADDRESSFAX and True for every
    ''' other value of WhatIsMySendMode. CreateCollection and MoveCollection both use it as their
    ''' filter.
    ''' </summary>
    Private Shared Function IsEnableSendMode(source As DataObjectV66.Device.Address.CAbbr) As Boolean
        Select Case source.WhatIsMySendMode
            Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.SendModeType.FTP,
                DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.SendModeType.NotRegistered,
                DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.SendModeType.IPADDRESSFAX
                Return False
            Case Else
                Return True
        End Select
    End Function
    ''' <summary>
    ''' 個別データの変換
    ''' </summary>
    ''' <param name="source">変換元データ</param>
    ''' <param name="dest">変換後データ</param>
    Public Shared Function ConvertItem(source As DataObjectV66.Device.Address.CAbbr, ByRef dest As DataObjectV61.Device.Address.CAbbr) As DataObjectV61.Device.Address.CAbbr
        If dest Is Nothing Then
            dest = New DataObjectV61.Device.Address.CAbbr
        End If
        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey

            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            '参照権限
            .ReferLicence = New DataObjectV61.Device.Address.Parameter.CReferLicence
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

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

                    ' This nested AbbrNo always takes the source value; MoveCollection restores
                    ' only the entry-level AbbrNo.
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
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
                            ' The V66 resolution values are strings and the V61 ones are Booleans,
                            ' so each goes through ChengeBoolean, which maps an empty string to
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

            ' Set last, from the V66 flag mapped by Common.CCommon.GetEditFlag.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        End With




        Return dest

    End Function
    ''' <summary>
    ''' An empty string gives False, and so does Nothing, because VB string equality treats Nothing
    ''' as empty. Any other text goes to CBool, which accepts "True", "False" or a number (nonzero
    ''' is True) and throws InvalidCastException otherwise.
    ''' </summary>
    Private Shared Function ChengeBoolean(strParam As String) As Boolean
        If strParam = "" Then
            Return False
        Else
            Return CBool(strParam)
        End If


    End Function

    ''' <summary>
    ''' 短縮設定変換用
    ''' </summary>
    ''' <param name="sourceList">短縮設定コレクション</param>
    ''' <returns>字点登録設定コレクション</returns>
    Public Shared Function Convert(sourceList As DataObjectV66.Device.Address.CAbbrCollection) As DataObjectV61.Device.Address.CAbbrCollection
        ' Unlike CreateCollection, every entry is converted, including those with FTP,
        ' NotRegistered or IPADDRESSFAX send modes, and the order is kept one to one.
        Dim dest As New DataObjectV61.Device.Address.CAbbrCollection

        For Each source As DataObjectV66.Device.Address.CAbbr In sourceList
            dest.Add(Convert(source))
        Next

        Return dest
    End Function

    ''' <summary>
    ''' 短縮設定変換用
    ''' </summary>
    ''' <param name="source">短縮設定</param>
    ''' <returns>字点登録設定</returns>
    Public Shared Function Convert(source As DataObjectV66.Device.Address.CAbbr) As DataObjectV61.Device.Address.CAbbr
        ' SetDefault(True) runs first so that values written by CTransferByReflection.Transfer are
        ' not replaced by defaults. EditFlag is assigned afterwards so it always holds the mapped
        ' value, whatever Transfer wrote.
        Dim dest As New DataObjectV61.Device.Address.CAbbr

        dest.SetDefault(True)
        CTransferByReflection.Transfer(source, CObj(dest))

        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function


End Class
End Namespace
