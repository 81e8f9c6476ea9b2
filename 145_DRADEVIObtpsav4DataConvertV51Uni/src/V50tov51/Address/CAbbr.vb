' Converts V50 abbreviated-address (Abbr) records into V51 CAbbr objects in two ways.
' CreateCollection and MoveCollection drop entries whose send mode IsEnableSendMode rejects. They
' copy the remaining entries field by field through ConvertItem, either into a new collection or
' into reusable slots of an existing V51 list. The Convert overloads instead convert every entry,
' calling SetDefault and then a reflection-based transfer. Every path ends by mapping the V50 edit
' flag to its V51 value with CCommon.GetEditFlag, and no state is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.CommonV51
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V50tov51.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.Address

Namespace V50tov51.Address

    ''' <summary>
    ''' Abbrオブジェクトコンバータークラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

        ''' <summary>
        ''' Abbrオブジェクトのコレクションを変換する
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>CDeviceListAbbrTypeオブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function CreateCollection(ByVal sourceList As DataObjectV50.Device.Address.CAbbrCollection) As CAbbrCollection

            ' A new collection is built on each call, and the source list is only read.
            Dim result As CAbbrCollection
            result = New CAbbrCollection

            ' Entries with a rejected send mode are left out entirely, so the result can be
            ' shorter than sourceList; an empty source gives an empty collection.
            For Each _aCAbbr As DataObjectV50.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(_aCAbbr) Then
                    ' Passing Nothing as dest makes ConvertItem create a new V51 CAbbr for each
                    ' kept entry.
                    result.Add(ConvertItem(_aCAbbr, Nothing))
                End If
            Next

            Return result
        End Function

        ''' <summary>
        ''' Abbrオブジェクトを変換先コレクションの空き位置へ移動する
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <param name="destList">変換先</param>
        ''' <param name="intStartIndex">検索開始位置</param>
        ''' <returns>移動した件数</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function MoveCollection(ByVal sourceList As DataObjectV50.Device.Address.CAbbrCollection, ByRef destList As CAbbrCollection, ByVal intStartIndex As Integer) As Integer

            Dim intIndex As Integer
            Dim intCount As Integer
            ' Holds the destination indices that may be overwritten, in ascending order. It stays
            ' Nothing when no slot qualifies, which is why the intCount check below guards its
            ' use.
            Dim intTargetIndex() As Integer = Nothing
            intCount = 0
            Dim intMoveCount As Integer = 0
            Dim _aCAbbr As DataObjectV50.Device.Address.CAbbr

            With destList
                ' Nothing is scanned unless intStartIndex is at most the last index, Count - 1;
                ' otherwise the result is 0.
                If intStartIndex <= .Count - 1 Then
                    For intIndex = intStartIndex To .Count - 1
                        ' A destination slot is reusable when its V51 edit flag is Deleted or
                        ' Registered; slots with any other flag are left alone.
                        Select Case .Item(intIndex).EditFlag
                            Case DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                 DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Registered
                                ' The array grows by one element for each reusable slot, so its
                                ' length equals intCount once the scan ends.
                                ReDim Preserve intTargetIndex(intCount)
                                intTargetIndex(intCount) = intIndex
                                intCount += 1
                        End Select
                    Next

                    If intCount > 0 Then
                        ' Example: destList has 5 items, intStartIndex is 2, and slots 2 and 4 are
                        ' Deleted or Registered, so intTargetIndex is {2, 4} and intCount is 2. If
                        ' three eligible source entries follow, the first fills slot 2, the second
                        ' fills slot 4, the third is skipped, and the result is 2.
                        For Each _aCAbbr In sourceList
                            ' Only V50 entries flagged Registered, Appended or Modified are
                            ' candidates for moving; entries with any other flag are ignored.
                            Select Case _aCAbbr.EditFlag
                                Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                     DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                     DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                                    ' Once every reusable slot is filled, the loop keeps running
                                    ' but converts nothing more, so surplus source entries are
                                    ' dropped without notice.
                                    If IsEnableSendMode(_aCAbbr) AndAlso intMoveCount < intCount Then
                                        ' The slot's own AbbrNo is saved before ConvertItem copies
                                        ' source.AbbrNo over it, and restored right after, so the
                                        ' moved record keeps the slot's number. Everything else,
                                        ' including the edit flag, comes from the source.
                                        Dim strAbbrNo As String = .Item(intTargetIndex(intMoveCount)).AbbrNo
                                        ConvertItem(_aCAbbr, .Item(intTargetIndex(intMoveCount)))
                                        .Item(intTargetIndex(intMoveCount)).AbbrNo = strAbbrNo
                                        intMoveCount += 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With

            ' The count returned is the number of source entries written into destList, between 0
            ' and intCount.
            Return intMoveCount
        End Function

        ''' <summary>
        ''' 利用不可なメールストリームは変換しないためにそれが存在するかどうかのチェックをする
        ''' </summary>
        ''' <param name="source">チェックをする元オブジェクト</param>
        ''' <returns>True=利用可能</returns>
        ''' <remarks></remarks>
        Private Overloads Shared Function IsEnableSendMode(ByVal source As DataObjectV50.Device.Address.CAbbr) As Boolean

            ' Returns False for the NotRegistered and SIPFAX send modes and True for any other
            ' value. CreateCollection and MoveCollection therefore skip those records, while the
            ' Convert overloads never consult this check.
            Select Case source.WhatIsMySendMode

                Case DataObjectV50.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV50.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV50.Device.Common.CEnumDefine.SendModeType.SIPFAX

                    Return False
                Case Else
                    Return True
            End Select

        End Function

        ''' <summary>
        ''' Abbrオブジェクトを変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先</param>
        ''' <returns>DCommon.CAbbrオブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV50.Device.Address.CAbbr, ByRef dest As DataObjectV51.Device.Address.CAbbr) As DataObjectV51.Device.Address.CAbbr
            ' Because dest is ByRef, a Nothing argument is replaced by a new V51 CAbbr and the
            ' caller's variable then refers to it; otherwise the existing object is overwritten in
            ' place.
            If dest Is Nothing Then
                dest = New DataObjectV51.Device.Address.CAbbr
            End If
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is always replaced by a new object rather than updated.
                ' UseReferLicence is fixed to "Level" and ReferGroupNo to "0", and only
                ' ReferPossibleLevel is taken from the source.
                .ReferLicence = New DataObjectV51.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' SendConfiguration, FaxConfiguration and their nested mode objects are written
                ' into, not created, so dest must already hold a non-null instance of each; only
                ' ReferLicence is created here.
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
                        ' FTP, SMB and WebDAV user names and passwords are copied exactly as the
                        ' source holds them, with no transformation.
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

                        '========================================================================================
                        'smime 対応
                        '========================================================================================
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With
                End With
                With .FaxConfiguration
                    ' Only the network fax model is taken from NetworkFaxMode.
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
                        ' The timer's enable flag, hour and minute are copied separately, with no
                        ' range check on the time values.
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
                                ' The V50 resolution capabilities are strings while the V51 ones
                                ' are Booleans, so each one passes through ChengeBoolean; an empty
                                ' string becomes False.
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

                ' The edit flag enums differ between V50 and V51, so the value is mapped rather
                ' than assigned directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            End With

            ' The object returned is either the one the caller passed or the newly created one, so
            ' the caller can use the return value or its dest variable.
            Return dest
        End Function
        ''' <summary>
        ''' Turns a V50 string flag into a Boolean. An empty string, or Nothing (which VB compares
        ''' as equal to ""), gives False. Anything else goes through CBool, so "True" or "1" give
        ''' True and "False" or "0" give False, while text CBool cannot read throws
        ''' InvalidCastException.
        ''' </summary>
        Private Overloads Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                ChengeBoolean = False
            Else
                ChengeBoolean = CBool(strParam)
            End If


        End Function
        ''' <summary>
        ''' Abbrオブジェクトのコレクションを変換する
        ''' </summary>
        ''' <param name="sourceList">変換元</param>
        ''' <returns>DCommon.CAbbr, EComLib.CEnumDefine.FileType.CAbbr}オブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function Convert(ByVal sourceList As DataObjectV50.Device.Address.CAbbrCollection) As CAbbrCollection

            ' Unlike CreateCollection, no send-mode filter is applied, so every source entry
            ' appears in the result in source order, including NotRegistered and SIPFAX ones.
            Dim result As CAbbrCollection
            result = New CAbbrCollection

            For Each _aCAbbr As DataObjectV50.Device.Address.CAbbr In sourceList
                ' Each item goes through the single-item Convert, not ConvertItem, so the
                ' reflection-based transfer decides what is carried over.
                result.Add(Convert(_aCAbbr))
            Next

            Return result
        End Function

        ''' <summary>
        ''' Abbrオブジェクトを変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>内部スキーマオブジェクト</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function Convert(ByVal source As DataObjectV50.Device.Address.CAbbr) As DataObjectV51.Device.Address.CAbbr

            ' A new object is built on each call, and SetDefault(True) runs before the transfer so
            ' that values taken from the source are written after it.
            Dim result As New DataObjectV51.Device.Address.CAbbr
            result.SetDefault(True)

            ' Unlike ConvertItem, this path does not set the fixed ReferLicence values or convert
            ' the resolution strings explicitly; whatever Transfer does with those members
            ' applies.
            CTransferByReflection.Transfer(source, _
                                           result)

            ' Set after the transfer so the mapped V51 edit flag replaces whatever the transfer
            ' left there.
            result.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return result
        End Function
    End Class

End Namespace
