' Converts address book dial entries from the V55 data objects to the V345 ones, in three ways.
' CreateCollection builds a new list from only the entries that IsEnableSendMode accepts, and maps
' each one field by field through ConvertItem. MoveCollection instead writes qualifying source
' entries into existing V345 slots flagged Appended or Deleted, and keeps each slot's AbbrNo.
' Convert maps every entry with no filter, starting from SetDefault values and copying by
' reflection. Each path ends by mapping EditFlag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V55toV345.Common

Namespace V55toV345.Address

Public Class CAbbr

    ''' <summary>
    '''   ダイヤルリストをコピー
    ''' </summary>
    ''' <param name="sourceList">コピー元ダイヤルリスト</param>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV55.Device.Address.CAbbrCollection) As DataObjectV345.Device.Address.CAbbrCollection

        ' The list starts empty, so when no source entry passes IsEnableSendMode an empty
        ' collection is returned rather than Nothing.
        Dim DestList As New DataObjectV345.Device.Address.CAbbrCollection

        For Each Source As DataObjectV55.Device.Address.CAbbr In sourceList
            ' Entries whose send mode is NotRegistered are dropped; all others, Fax included, are
            ' converted in source order.
            If (IsEnableSendMode(Source)) Then
                ' Nothing is passed as dest, so ConvertItem makes a fresh V345 object, and its
                ' return value is what gets added.
                DestList.Add(ConvertItem(Source, Nothing))
            End If
        Next


        Return DestList

    End Function


    ''' <summary>
    '''   ダイヤルリストの移動
    ''' </summary>
    ''' <param name="sourceList">移動元ダイヤルリスト</param>
    ''' <param name="destList">移動先ダイヤルリスト</param>
    ''' <param name="intStartIndex">移動先indexの開始値</param>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV55.Device.Address.CAbbrCollection, ByRef destList As DataObjectV345.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

        Dim i As Integer

        ' 処理対象となるデータのリストアップ
        Dim intTargetIndex As Integer = 0
        ' Holds the destList indexes of reusable slots and grows one element at a time by ReDim
        ' Preserve; it stays Nothing when no slot is found, and the intTargetIndex check below
        ' covers that case.
        Dim aryIndex() As Integer = Nothing
        ' Counts the slots already filled; it is also the next position read from aryIndex and the
        ' value returned.
        Dim Dest As Integer = 0

        With destList
            ' When intStartIndex is not below Count, nothing is collected, destList is left as
            ' it is and 0 is returned.
            If intStartIndex <= .Count - 1 Then
                ' Only slots at intStartIndex or later are considered, so entries before it are
                ' never overwritten. Example: with Count 5, intStartIndex 2 and flags Appended,
                ' Modified, Deleted at indexes 2, 3 and 4, aryIndex becomes {2, 4} and
                ' intTargetIndex 2.
                For i = intStartIndex To .Count - 1
                    ' Only Appended and Deleted slots are reused; a slot with any other flag keeps
                    ' its entry untouched.
                    Select Case .Item(i).EditFlag
                        Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Appended, _
                             DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ReDim Preserve aryIndex(intTargetIndex)
                            aryIndex(intTargetIndex) = i
                            intTargetIndex += 1

                        Case Else
                    End Select
                Next


                If (intTargetIndex > 0) Then
                    ' Source entries are taken in collection order and paired with the collected
                    ' slots in ascending index order.
                    For Each Source As DataObjectV55.Device.Address.CAbbr In sourceList
                        ' Only source entries flagged Appended, Deleted or Modified are moved;
                        ' entries with any other flag are passed over.
                        Select Case Source.EditFlag
                            Case DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Deleted, DataObjectV55.Device.Common.CEnumDefine.EEditFlag.Modified
                                ' Once every slot is used, the remaining qualifying sources are
                                ' skipped. In the example above, three qualifying sources fill
                                ' index 2 and then index 4, the third is dropped, and 2 is
                                ' returned.
                                If (IsEnableSendMode(Source)) AndAlso Dest < intTargetIndex Then
                                    ' ConvertItem overwrites AbbrNo with the source's number, so
                                    ' the slot's own number is saved here and put back afterwards,
                                    ' which keeps the slot's numbering in the list.
                                    Dim strAbbrNo As String = .Item(aryIndex(Dest)).AbbrNo
                                    ' The slot object is converted in place, so members that
                                    ' ConvertItem does not set keep the slot's earlier values,
                                    ' while EditFlag takes the source's mapped flag.
                                    ConvertItem(Source, .Item(aryIndex(Dest)))
                                    .Item(aryIndex(Dest)).AbbrNo = strAbbrNo
                                    Dest += 1
                                End If

                        End Select
                    Next
                End If
            End If
        End With


        ' The result is zero when intStartIndex is not below Count, when no reusable slot was
        ' found, or when no source entry qualified.
        Return Dest

    End Function

    ''' <summary>
    ''' FAX送信でないデータを除外する
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV55.Device.Address.CAbbr) As Boolean
        ' Fax has an empty case and, like any mode not listed, reaches Return True; only
        ' NotRegistered returns False, so an entry is kept unless its send mode is NotRegistered.
        Select Case source.WhatIsMySendMode
            Case DataObjectV55.Device.Common.CEnumDefine.SendModeType.Fax

            Case DataObjectV55.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
            Case DataObjectV55.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
            Case DataObjectV55.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
        End Select

        Return True
    End Function


    ''' <summary>
    '''   1つ分のダイヤルデータを変換する
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV55.Device.Address.CAbbr, ByRef dest As DataObjectV345.Device.Address.CAbbr) As DataObjectV345.Device.Address.CAbbr

        ' dest is ByRef, so when the caller passes a variable holding Nothing, the new object is
        ' also written back to that variable; the same object is returned.
        If dest Is Nothing Then
            dest = New DataObjectV345.Device.Address.CAbbr()
        End If
        ' Members are assigned into the existing nested objects of dest rather than replacing
        ' them, so any member not listed here keeps whatever dest already held.
        With dest
            ' The source's AbbrNo is copied here; MoveCollection puts its slot's own number back
            ' after this call.
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            ' ReferLicence is the sub-object replaced outright: only ReferPossibleLevel comes from
            ' the source, while UseReferLicence is always "Level" and ReferGroupNo always "0",
            ' whatever the source held.
            .ReferLicence = New DataObjectV345.Device.Address.Parameter.CReferLicence()
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            'SendConfiguration
            With .SendConfiguration
                .SendGroup = source.SendConfiguration.SendGroup

                'Notification mode
                With .NotificationMode
                    .IsNotification = source.SendConfiguration.NotificationMode.IsNotification

                    'Email Mode
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With

                End With

                'Email Information 
                With .EmailInfo
                    .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                    .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                End With

                .TargetAddressType = source.SendConfiguration.TargetAddressType

                'Address Information（送信先設定）
                With .AddressInfo
                    .SendMode = source.SendConfiguration.AddressInfo.SendMode

                    '----------------------------------------
                    'メール
                    '----------------------------------------
                    'Email Mode
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo

                    End With

                    '----------------------------------------
                    'FTP
                    '----------------------------------------
                    'Ftp Server Mode
                    With .FtpServerMode
                        ' FTP, SMB and WebDAV user names and passwords are carried over by plain
                        ' assignment, the same as the other fields.
                        .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                        .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                        .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                        .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                        .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                        .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                        .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                        .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                    End With

                    '----------------------------------------
                    'ネットワークフォルダ
                    '----------------------------------------
                    'Smb Mode
                    With .SmbMode
                        .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                        .User = source.SendConfiguration.AddressInfo.SmbMode.User
                        .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                        .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                    End With

                    '----------------------------------------
                    'PCフォルダー
                    '----------------------------------------
                    'Box Mode
                    With .BoxMode
                        .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                        .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                    End With

                    '----------------------------------------
                    'FAX
                    '----------------------------------------
                    'FAXモード
                    With .FaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                    End With

                    '----------------------------------------
                    'IFAX
                    '----------------------------------------
                    'Ifax Mode
                    With .IfaxMode
                        .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                    End With


                    '----------------------------------------
                    'SIP FAX
                    '----------------------------------------
                    'SIPFAXモード
                    With .SipFaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                    End With

                    '----------------------------------------
                    'IPファックス
                    '----------------------------------------
                    'IP FAX Mode
                    With .IPAddressFaxMode
                        .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                    End With

                    '----------------------------------------
                    'WebDAV
                    '----------------------------------------
                    'WebDAV Mode
                    With .WebDavMode
                        .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                        .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                        .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                        .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                        .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                        .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                        .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                    End With

                    ' These are the AbbrNo and GroupAbbrNo held under AddressInfo, separate from
                    ' the entry's own AbbrNo set at the top.
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                    'S/Mime設定
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    'S/Mime
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                End With
            End With

            'Fax 
            With .FaxConfiguration

                'ネットワークFAXモード
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                'FAX共通設定
                With .FaxCommonMode
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                    With .CommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        ' Line is copied unchanged; the test that follows calls Equals on the
                        ' source Line, so that string must not be Nothing, or a
                        ' NullReferenceException is thrown.
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line

                        'Lin3, Lin4の場合
                        If source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") = True OrElse _
                           source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4") = True Then
                            ' Only "Line3" and "Line4" reach this; String.Equals is an exact,
                            ' case-sensitive comparison, so a value such as "line3" does not.
                            .CommLine = "None"
                        End If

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

                'FAX送信モード
                With .FaxSendMode
                    .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                    .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                    .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                    .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                    .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                    With .Timer
                        .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                        With .TimeAccessValue
                            ' Hour and Minute are copied separately, with no range check.
                            .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                            .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                        End With
                    End With
                    .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                    .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD

                End With

                'Ifax機能
                With .IfaxMode
                    With .Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                        With .ResolutionCapability
                            ' The resolution flags are strings in V55 and Booleans in V345;
                            ' ChengeBoolean turns an empty string into False instead of letting
                            ' the conversion fail.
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

            ' EditFlag is set last and is mapped between the two versions' enum types by
            ' CCommon.GetEditFlag.
            .EditFlag = CCommon.GetEditFlag(source.EditFlag)

        End With

        Return dest

    End Function


    ''' <summary>
    ''' The VB = operator treats Nothing as equal to "", so both give False. Other text goes through
    ''' CType: "True" or "false" parse in any letter case, a numeric string gives True unless it is
    ''' zero ("0" gives False, "1" gives True), and anything else throws InvalidCastException.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        If (strParam = "") Then
            Return False
        Else
            Return CType(strParam, Boolean)

        End If

    End Function

    ''' <summary>
    '''   ダイヤルリストを変換する
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    Public Overloads Shared Function Convert(ByVal sourceList As DataObjectV55.Device.Address.CAbbrCollection) As DataObjectV345.Device.Address.CAbbrCollection

        ' Unlike CreateCollection, no entry is filtered by send mode: every source entry gives one
        ' output entry, in the same order.
        Dim DestList As New DataObjectV345.Device.Address.CAbbrCollection

        For Each Source As DataObjectV55.Device.Address.CAbbr In sourceList
            DestList.Add(Convert(Source))
        Next


        Return DestList

    End Function


    ''' <summary>
    '''   １つ分のダイヤルデータを変換する
    ''' </summary>
    ''' <param name="source">変換元</param>
    Public Overloads Shared Function Convert(ByVal source As DataObjectV55.Device.Address.CAbbr) As DataObjectV345.Device.Address.CAbbr

        Dim Dest As New DataObjectV345.Device.Address.CAbbr()
        ' Defaults are set before the transfer, so any member that the reflection copy does not
        ' write keeps its SetDefault value.
        Dest.SetDefault(True)
        Dim objDest As Object = Dest
        ' Transfer is given objDest, which refers to the same object as Dest; the members it
        ' writes are the ones returned through Dest.
        CTransferByReflection.Transfer(source, objDest)
        ' EditFlag is set after the transfer, so the mapped value replaces whatever the reflection
        ' copy put there.
        Dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

        Return Dest

    End Function


End Class

End Namespace
