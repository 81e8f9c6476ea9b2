' Converts address book entries from V511s data objects into V53 ones in three ways.
' CreateCollection builds a new list holding only entries that pass IsEnableSendMode, each mapped
' field by field through ConvertItem. MoveCollection writes converted source entries into existing
' Modified or Registered slots of a destination list, from a start index on. Convert builds a new
' list of every entry, copying by reflection after V53 defaults are set. Every path ends by
' mapping EditFlag through Common.CCommon.GetEditFlag. ConvertItem also fixes the licence
' settings, adjusts one fax modem flag and turns Ifax resolution strings into Booleans.
Option Strict Off
Option Explicit On
Namespace V511stoV53.Address
''' <summary>アドレス帳名称一覧の変換クラス</summary>
''' <remarks></remarks>
Public Class CAbbr
    ''' <summary>アドレス帳を作成します。</summary>
    ''' <param name="sourceList">変換元 アドレス帳リスト</param>
    ''' <returns>変換後 アドレス帳リスト</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As _
    DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection
        ' A fresh list is built here; source entries whose send mode is NotRegistered are dropped,
        ' so the result can be shorter than sourceList and positions need not line up.
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection
        For Each item As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr In sourceList
            If IsEnableSendMode(item) Then
                ' Passing Nothing makes ConvertItem allocate a new V53 entry, which is added in
                ' source order.
                destList.Add(ConvertItem(item, Nothing))
            End If
        Next
        Return destList
    End Function
    ''' <summary>
    ''' アドレス帳データを移送します。
    ''' </summary>
    ''' <param name="sourceList">変換元 アドレス帳リスト</param>
    ''' <param name="destList">変換後 アドレス帳リスト</param>
    ''' <param name="intStartIndex">開始インデックス</param>
    ''' <returns>移送終了インデックス</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As _
                    DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbrCollection, _
                    ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection, _
                    ByVal intStartIndex As Integer) As Integer
        ' intArray collects, in ascending order, the destination positions that may be
        ' overwritten; count is its used length and i counts the entries actually moved.
        Dim intArray() As Integer = Nothing
        Dim count As Integer = 0
        Dim i As Integer = 0

        With destList
            ' Scanning runs only when intStartIndex is less than Count. Otherwise 0 is
            ' returned and destList is left untouched.
            If intStartIndex <= .Count - 1 Then

                ' In the first pass, only destination slots at or after intStartIndex that are
                ' flagged Modified or Registered qualify. Example: with Count 5, start 2 and flags
                ' at 2..4 of Modified, something else and Registered, intArray becomes {2, 4} and
                ' count becomes 2.
                For j As Integer = intStartIndex To .Count - 1
                    Select Case .Item(j).EditFlag
                        Case DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, _
                            DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered
                            ' The array grows by one for each hit, so its length always equals
                            ' count.
                            ReDim Preserve intArray(count)
                            intArray(count) = j
                            count += 1
                    End Select
                Next

                ' When no slot qualifies, the source is not scanned and 0 is returned.
                If count > 0 Then

                    ' In the second pass, source entries are matched to the qualifying slots
                    ' purely by order of appearance, not by AbbrNo: the i-th accepted source entry
                    ' lands in the i-th qualifying slot.
                    For Each item As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr In sourceList

                        ' EditFlagによって処理を分ける.
                        Select Case item.EditFlag
                            ' Source entries must be Read, Update or GetOnly and pass
                            ' IsEnableSendMode. Those beyond the count slots are not moved.
                            Case DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.EEditFlag.Registered

                                '↓2012.04.05 #130 add start
                                If IsEnableSendMode(item) AndAlso i < count Then
                                    'ソース値をデスティネーションへセット.
                                    ConvertItem(item, destList(intArray(i)))
                                    ' Continuing the example, the first two accepted source
                                    ' entries fill slots 2 and 4; any later entry is skipped
                                    ' because i has reached count.
                                    i += 1
                                End If
                                '↑2012.04.05 #130 add end

                        End Select

                    Next
                End If
            End If

        End With
        ' The result is the number of slots written, at most count, and it is lower when the
        ' source has too few accepted entries; unfilled slots keep their old contents.
        Return i
    End Function

    ' ↓2012.04.05 #130 mod start
    Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr) As Boolean
        ' An entry counts as sendable unless WhatIsMySendMode reports NotRegistered; every other
        ' mode returns True.
        Select Case source.WhatIsMySendMode()

            '2012.05.24 #232対応 VolumeSetを送信可にする
            Case DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False

            Case Else
                Return True

        End Select

    End Function
    ' ↑2012.04.05 #130 mod end

    ''' <summary>1アドレス帳内容を変換します。</summary>
    ''' <param name="source">変換元 アドレス帳</param>
    ''' <param name="dest">変換後 アドレス帳</param>
    ''' <returns>変換後 アドレス帳</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr
        ' When a slot is supplied, as MoveCollection does, that existing object is overwritten
        ' field by field and returned; otherwise a new one is created and also handed back through
        ' the ByRef parameter.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr
        End If

        ' There is no SetDefault call here, unlike Convert, so any field not assigned below keeps
        ' whatever dest already held or the new object's initial value.
        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            '保護一式の変換内容を設定します.
            .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.Parameter.CReferLicence
            '基本的に5.02のデータ以外は触らないため、値は異なっても変換上書きする
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            ' Send settings are written into the nested objects dest already holds, so those
            ' sub-objects must be non-Nothing on the V53 entry before this runs.
            With .SendConfiguration
                .SendGroup = source.SendConfiguration.SendGroup
                With .NotificationMode '通知
                    .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                    With .EmailMode '通知
                        .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With
                End With
                With .EmailInfo
                    .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                    .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                End With
                .TargetAddressType = source.SendConfiguration.TargetAddressType

                With .AddressInfo
                    ' SendMode is copied as is, and every mode's detail block below is copied no
                    ' matter which mode is selected.
                    .SendMode = source.SendConfiguration.AddressInfo.SendMode

                    'Eメール
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                    End With

                    'FTPサーバー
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

                    'Smb
                    With .SmbMode
                        .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                        .User = source.SendConfiguration.AddressInfo.SmbMode.User
                        .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                        .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                    End With

                    '本体Box
                    With .BoxMode
                        .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                        .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                    End With

                    'Fax
                    With .FaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                    End With

                    'Ifax
                    With .IfaxMode
                        .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                    End With

                    'SipFax
                    With .SipFaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                    End With

                    'IPAddressFax
                    With .IPAddressFaxMode
                        .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                    End With

                    'WebDav
                    With .WebDavMode
                        .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                        .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                        .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                        .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                        .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                        .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                        .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                    End With

                    ' These AbbrNo and GroupAbbrNo belong to AddressInfo and are copied separately
                    ' from the entry's own AbbrNo set above.
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                    'Smime
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    '配列要素を指定しないコピー.
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    '配列要素を指定しないコピー.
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
                    ' The V53 entry never keeps both ECM off and V34 modem off. When the source
                    ' has both True, IsV34ModemOFF is cleared and IsEcmOFF stays True; with ECM
                    ' on, the V34 flag passes through unchanged.
                    If .IsV34ModemOFF AndAlso .IsEcmOFF Then
                        .IsV34ModemOFF = False
                    End If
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
                            ' The resolution flags go through ChengeBoolean, so an empty source
                            ' value yields False instead of reaching CBool; text that CBool cannot
                            ' read still raises an exception.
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
            ' EditFlag is assigned last and is mapped through GetEditFlag rather than copied
            ' directly from the V511s value.
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        End With

        Return dest
    End Function

    ''' <summary>
    ''' 文字列の判定(True,False)を"True","False","","1",0,を余裕を持ってBoolean型にする関数.
    ''' </summary>
    ''' <param name="strParam">変換前文字列</param>
    ''' <returns>Boolean型変換後</returns>
    ''' <remarks></remarks>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' In Visual Basic, Nothing compares equal to an empty string, so both return False here.
        If strParam = "" Then
            Return False
        End If

        ' CBool accepts True or False in any letter case and also numeric text, where 0 gives
        ' False and any other number gives True, so "1" gives True; any other text throws
        ' InvalidCastException.
        Return CBool(strParam)
    End Function

    ''' <summary>
    ''' アドレス帳データを変換します。
    ''' </summary>
    ''' <param name="sourceList">変換前リスト</param>
    ''' <returns>変換後リスト</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As _
                    DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbrCollection) As  _
                    DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection

        ' Unlike CreateCollection, this keeps every source entry, NotRegistered ones included, and
        ' converts each through the reflection-based Convert overload below rather than
        ' ConvertItem.
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection

        For Each item As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr In sourceList
            destList.Add(Convert(item))
        Next

        Return destList

    End Function

    ''' <summary>1アドレス帳内容を変換します。</summary>
    ''' <param name="source">変換元 アドレス帳</param>
    ''' <returns>変換後 アドレス帳</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr
        ' Defaults are applied before the transfer so that any property the reflection copy does
        ' not fill keeps its V53 default.
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr
        '初期値セット.
        dest.SetDefault(True)

        '自動的に異なる名前のプロパティは自動処理させる.
        Dim destObject As Object = dest
        ' Transfer receives the entry through an Object-typed variable. EditFlag is set explicitly
        ' afterwards, which overrides anything the transfer wrote to it.
        CTransferByReflection.Transfer(source, destObject)

        '個別に異なるもの.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function
End Class

End Namespace
