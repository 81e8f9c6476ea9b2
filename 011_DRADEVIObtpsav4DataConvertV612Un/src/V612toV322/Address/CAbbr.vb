' Converts address book entries from the V612 data objects into V322 ones, one at a time or as
' whole collections. ConvertItem does an explicit field-by-field copy and is shared by two
' callers. CreateCollection uses it to build a new collection of only the entries with a
' registered send mode. MoveCollection uses it to write converted entries into reusable slots of
' an existing destination collection. Convert takes a separate path: it starts from
' SetDefault(True) defaults, runs the reflection transfer and converts every entry without
' filtering. Every path ends by mapping EditFlag through CCommon.GetEditFlag.
Imports System.Linq
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common
Imports asAlias = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Address
Imports srcEnum = DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine
Imports destEnum = DRADEVIO.bt.psa.v4.DataObjectV322.Device.Common.CEnumDefine


Namespace V612toV322.Address
''' <summary>
''' アドレス帳
''' </summary>
Public Class CAbbr
    ''' <summary>
    ''' 新しいCAbbrコレクション
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <returns>変換後</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV612.Device.Address.CAbbrCollection) As asAlias.CAbbrCollection
        ' Builds a fresh collection. Source entries whose send mode is NotRegistered are dropped,
        ' so the result can be shorter than sourceList, and an empty source gives an empty
        ' collection.
        Dim result As asAlias.CAbbrCollection = New asAlias.CAbbrCollection

        For Each abbr As DataObjectV612.Device.Address.CAbbr In sourceList
            If CAbbr.IsEnableSendMode(abbr) Then
                ' Passing Nothing makes ConvertItem create a new V322 entry for each kept source
                ' item, so no destination object is shared between entries.
                result.Add(CAbbr.ConvertItem(abbr, Nothing))
            End If
        Next

        Return result
    End Function

    ''' <summary>
    ''' 配列の移動
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <param name="destList">変換後</param>
    ''' <param name="intStartIndex">コピー開始インデックス</param>
    ''' <returns>コピーした数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV612.Device.Address.CAbbrCollection, ByRef destList As asAlias.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        ' Instead of appending, this overwrites existing destList entries that are marked Modified
        ' or Deleted, taking them in index order from intStartIndex onward. Each eligible source
        ' entry fills the next such slot.
        Dim i As Integer
        Dim intEditArray() As Integer = Nothing
        Dim intEditTotal As Integer = 0
        Dim intEditPos As Integer = 0
        Dim abbr As DataObjectV612.Device.Address.CAbbr

        With destList
            ' Nothing is collected or copied unless at least one entry lies at or after
            ' intStartIndex; otherwise 0 is returned.
            If intStartIndex <= .Count - 1 Then
                'コピー予定の数を数える
                For i = intStartIndex To .Count - 1
                    ' Only destination entries flagged Modified or Deleted count as free slots.
                    ' Their indices are stored in intEditArray in ascending order, and every other
                    ' flag is skipped by Continue For.
                    Select Case .Item(i).EditFlag
                        Case destEnum.EEditFlag.Modified
                        Case destEnum.EEditFlag.Deleted
                        Case Else
                            Continue For
                    End Select
                    ' The array grows by one per slot found. When no slot is found it stays
                    ' Nothing, which the intEditTotal > 0 check below keeps from being read.
                    ReDim Preserve intEditArray(intEditTotal)
                    intEditArray(intEditTotal) = i
                    intEditTotal += 1
                Next i

                If intEditTotal > 0 Then
                    'コピーする
                    For Each abbr In sourceList
                        ' Source entries whose EditFlag is Registered or Appended are candidates,
                        ' and all other flags are passed over. Candidates are taken in the order
                        ' sourceList yields them.
                        Select Case abbr.EditFlag
                            Case srcEnum.EEditFlag.Registered, srcEnum.EEditFlag.Appended, srcEnum.EEditFlag.Registered
                                ' Example: destList has 5 entries, intStartIndex is 2, and entries
                                ' 2 and 4 are Modified or Deleted, so intEditArray is {2, 4} and
                                ' intEditTotal is 2. If three source entries qualify, the first
                                ' fills slot 2 and the second fills slot 4. The third is skipped
                                ' because intEditPos is 2 and no longer below 2, and 2 is
                                ' returned. Surplus source entries are not added anywhere.
                                If CAbbr.IsEnableSendMode(abbr) AndAlso intEditPos < intEditTotal Then
                                    ' ConvertItem overwrites AbbrNo with the source number, so the
                                    ' slot's own number is saved here and put back afterwards; the
                                    ' reused slot keeps its position number while taking all other
                                    ' data from the source.
                                    Dim strAbbrNo As String = .Item(intEditArray(intEditPos)).AbbrNo
                                    CAbbr.ConvertItem(abbr, .Item(intEditArray(intEditPos)))
                                    .Item(intEditArray(intEditPos)).AbbrNo = strAbbrNo
                                    intEditPos += 1
                                End If
                            Case Else
                        End Select
                    Next abbr
                End If
            End If
        End With

        ' The number of slots actually overwritten. It is 0 when intStartIndex is past the last
        ' entry, when no slot is free or when no source entry qualifies.
        Return intEditPos
    End Function

    ''' <summary>
    ''' 有効な送信モードか？
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <returns>true=有効な送信モード</returns>
    ''' <remarks></remarks>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV612.Device.Address.CAbbr) As Boolean
        ' An entry counts as sendable unless WhatIsMySendMode reports NotRegistered; every other
        ' send mode value returns True.
        Select Case source.WhatIsMySendMode()
            Case srcEnum.SendModeType.NotRegistered
                Return False
            Case srcEnum.SendModeType.NotRegistered
                Return False
            Case srcEnum.SendModeType.NotRegistered
                Return False
            Case Else
                Return True
        End Select
    End Function
    ''' <summary>
    ''' アドレス帳単体を変換する
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換後</param>
    ''' <returns>変換後</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV612.Device.Address.CAbbr, ByRef dest As asAlias.CAbbr) As asAlias.CAbbr

        ' With Nothing a new V322 entry is created, and because dest is ByRef the caller's
        ' variable receives it as well as the return value. A given dest is overwritten in place,
        ' which is how MoveCollection updates an existing slot.
        If dest Is Nothing Then
            dest = New asAlias.CAbbr
        End If

        ' The nested destination objects (SendConfiguration, FaxConfiguration and those under
        ' them) are written into rather than replaced, so they must already exist on dest. The
        ' source's nested objects are read without checks, so none of them may be Nothing.
        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting
            ' ReferLicence is replaced by a new object, so whatever dest held there is discarded.
            ' Only ReferPossibleLevel comes from the source, and the mode is fixed to "Level".
            .ReferLicence = New asAlias.Parameter.CReferLicence
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"        'true,falseでは出来なかった・・・
            With .SendConfiguration     'asAlias.Parameter.CSendConfiguration
                .SendGroup = source.SendConfiguration.SendGroup
                With .NotificationMode      'CNotificationMode
                    .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                    With .EmailMode         'CEmailMode
                        .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With
                End With
                With .EmailInfo             'CEmailInfo
                    .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                    .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                End With
                .TargetAddressType = source.SendConfiguration.TargetAddressType
                With .AddressInfo           'CAddressInfo
                    .SendMode = source.SendConfiguration.AddressInfo.SendMode
                    With .EmailMode         'CEmailMode
                        .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                    End With
                    With .FtpServerMode     'CFtpServerMode
                        .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                        .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                        .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                        .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                        .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                        .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                        .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                        .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                    End With
                    With .SmbMode           'CSmbMode
                        .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                        .User = source.SendConfiguration.AddressInfo.SmbMode.User
                        .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                        .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                    End With
                    With .BoxMode           'CBoxMode
                        .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                        .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                    End With
                    With .FaxMode           'CFaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                    End With
                    With .IfaxMode          'CIfaxMode
                        .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                    End With
                    With .SipFaxMode        'CSipFaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                    End With
                    With .IPAddressFaxMode        'CIPAddressFaxMode
                        .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                    End With
                    With .WebDavMode        'asAlias.Parameter.CWebDavMode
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
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                End With
            End With
            With .FaxConfiguration           'CFaxConfiguration
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                With .FaxCommonMode 'CFaxCommonMode
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                    With .CommLine      'CCommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                        ' Equals is called on the source Line, so it must not be Nothing. A match sets the
                        ' dest CommLine to "None", while Line keeps the source value.
                        If source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") OrElse source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4") Then
                            .CommLine = "None"
                        End If
                    End With
                    .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                    .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                    .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                    With .InOutSide     'CInOutSide
                        .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                        .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                    End With
                    .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                    .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                End With
                With .FaxSendMode   'CFaxSendMode
                    .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                    .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                    .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                    .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                    .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                    With .Timer     'CTimer
                        .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                        With .TimeAccessValue   'CTimeAccessValue
                            .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                            .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                        End With
                    End With
                    .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                    .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                End With
                With .IfaxMode      'CIfaxCapability
                    With .Capability    'CCapability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                        With .ResolutionCapability  'CResolutionCapability
                            ' The source resolution values are strings and the destination ones
                            ' are Booleans. ChengeBoolean maps "" to False, "1" to True and
                            ' "False" to False.
                            .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                        End With
                        With .PaperCapability       'CPaperCapability
                            .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                            .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                            .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                        End With
                        With .Compression           'CCompression
                            .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                            .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                            .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                            .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                        End With
                    End With
                End With
            End With
            ' This is set last, so in MoveCollection a reused slot ends up with the mapped source
            ' flag instead of its earlier Modified or Deleted flag.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        End With
        Return dest
    End Function

    ''' <summary>
    ''' 文字列を Boolean に変換
    ''' </summary>
    ''' <param name="strParam">変換する文字列</param>
    ''' <returns>変換後</returns>
    ''' <remarks></remarks>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' In Visual Basic, = treats Nothing as equal to "", so a Nothing string also returns False
        ' here. Any other text goes through CBool, which accepts "True" or "False" in any letter
        ' case and numeric text, where nonzero is True. Any other text raises
        ' InvalidCastException.
        If strParam = "" Then
            Return False
        End If
        Return CBool(strParam)
    End Function

    ''' <summary>
    ''' アドレス帳を変換する
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <returns>変換後</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As DataObjectV612.Device.Address.CAbbrCollection) As asAlias.CAbbrCollection

        ' Unlike CreateCollection, every source entry is converted, including NotRegistered ones,
        ' and each goes through the reflection-based single-item Convert rather than ConvertItem.
        Dim result As asAlias.CAbbrCollection = New asAlias.CAbbrCollection

        For Each sourceItem As DataObjectV612.Device.Address.CAbbr In sourceList
            result.Add(Convert(sourceItem))
        Next

        Return result
    End Function

    Public Shared Function Convert(ByVal source As DataObjectV612.Device.Address.CAbbr) As asAlias.CAbbr
        Dim dest As asAlias.CAbbr = New asAlias.CAbbr
        ' Defaults are applied first, so any property the transfer does not assign keeps its
        ' SetDefault(True) value.
        dest.SetDefault(True)
        ' dest and destObject refer to the same instance, and dest is what is returned, so only
        ' changes made to that instance reach the caller.
        Dim destObject As Object = dest
        CTransferByReflection.Transfer(source, destObject)
        ' This is assigned after the transfer, so the GetEditFlag mapping is the final value
        ' whatever the transfer wrote.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        Return dest
    End Function

End Class
End Namespace
