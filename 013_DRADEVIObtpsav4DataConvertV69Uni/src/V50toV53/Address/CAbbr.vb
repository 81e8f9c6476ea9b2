' Converts V50 abbreviated-address entries into their V53 counterparts, either by building a new
' collection or by overwriting entries already in a V53 collection. CreateCollection and
' MoveCollection both filter sources through IsEnableSendMode and pass each kept item to
' ConvertItem. ConvertItem copies the send, e-mail, FTP, SMB, box, fax, WebDAV and S/MIME settings
' field by field. Convert takes every item without filtering and instead relies on a
' reflection-based transfer into a defaulted object. Every path ends by mapping the edit flag
' through GetEditFlag, so the V53 entry carries the mapped flag rather than the V50 value.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V50toV53.Common.CCommon

Namespace V50toV53.Address
''' <summary>
''' Holds only shared functions and keeps no state between calls, so its methods can be called in
''' any order.
''' </summary>
Public Class CAbbr

    '----------------------------------------------
    '   Propertyのコピー
    '----------------------------------------------
    Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection
        ' Builds a fresh collection that holds only sources whose send mode is not NotRegistered,
        ' in source order. An empty source list yields an empty collection.
        Dim destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection
        Dim tmp As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr
        Dim bIsEnableSendMode As Boolean
        For Each source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr In sourceList
            bIsEnableSendMode = IsEnableSendMode(source)
            If bIsEnableSendMode Then
                ' tmp is reset on each pass because ConvertItem allocates only when dest is
                ' Nothing. If the previous item were kept here, ConvertItem would overwrite the
                ' object just added, and every list entry would end up pointing at one object.
                tmp = Nothing
                destList.Add(ConvertItem(source, tmp))
            End If
        Next

        Return destList

    End Function

    ''' <summary>
    ''' Overwrites existing entries of destList in place instead of adding new ones, and returns how
    ''' many it wrote. Only entries at or after intStartIndex whose EditFlag is Appended or
    ''' Registered act as targets, filled in ascending index order by eligible sources in source
    ''' order. For example, take five entries where those at 2 and 4 are Appended, a start of 1 and
    ''' three eligible sources: the first two sources land at 2 and 4, the third is dropped, and 2
    ''' is returned.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer
        Dim i As Integer
        Dim arrTargetIndex() As Integer = Nothing
        Dim arrTargetCount = 0
        Dim count = 0
        With destList
            ' Nothing is scanned unless intStartIndex is at or below the last index. A start beyond
            ' the last entry returns 0.
            If intStartIndex <= .Count - 1 Then
                ' The first pass only collects target indexes. Entries with any other flag are
                ' never written.
                For i = intStartIndex To .Count - 1
                    Select Case .Item(i).EditFlag
                        Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, _
                            DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                            ' The array grows by one slot per match, so arrTargetCount always
                            ' equals its length, and the array stays Nothing when nothing matches.
                            ReDim Preserve arrTargetIndex(arrTargetCount)
                            arrTargetIndex(arrTargetCount) = i
                            arrTargetCount += 1
                    End Select
                Next

                ' With no targets, sourceList is not read at all and 0 is returned.
                If arrTargetCount > 0 Then
                    Dim bIsEnableSendMode As Boolean
                    For Each source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr In sourceList
                        Select Case source.EditFlag
                            ' Unlike the target scan, this test also accepts sources flagged
                            ' Modified, so a modified source can fill a slot.
                            Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Registered
                                bIsEnableSendMode = IsEnableSendMode(source)
                                ' Once every target slot is filled, further sources are skipped
                                ' but the loop still runs to the end, so count never exceeds
                                ' arrTargetCount.
                                If bIsEnableSendMode AndAlso count < arrTargetCount Then
                                    ' The target element is not Nothing, so ConvertItem writes
                                    ' into the existing object rather than creating one.
                                    ConvertItem(source, .Item(arrTargetIndex(count)))
                                    count += 1
                                End If

                        End Select
                    Next
                End If
            End If
        End With
        Return count
    End Function
    ''' <summary>
    ''' Returns False only when the source's send mode is NotRegistered; every other mode value
    ''' passes the filter.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr) As Boolean

        Select Case source.WhatIsMySendMode()
            Case DataObjectV50.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                 DataObjectV50.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                 DataObjectV50.Device.Common.CEnumDefine.SendModeType.NotRegistered
                Return False
            Case Else
                Return True
        End Select
    End Function
    ''' <summary>
    ''' Copies a V50 entry into dest field by field and returns dest. Because dest is ByRef, a
    ''' caller passing Nothing gets the newly created object both in its variable and as the result.
    ''' The nested blocks write into sub-objects already present on dest, so an existing dest keeps
    ''' any members this copy does not touch.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr
        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            ' ReferLicence is replaced rather than copied. Only the possible level comes from the
            ' source; the mode is set to "Level" and the group number to "0" whatever the V50
            ' entry held.
            .ReferLicence = New DataObjectV53.Device.Address.Parameter.CReferLicence
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"


            ' 転送設定情報の設定
            With .SendConfiguration
                ' グループ宛転送の可否
                .SendGroup = source.SendConfiguration.SendGroup

                With .NotificationMode

                    .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                    ' 監視レポート（E-mail）
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With
                End With

                ' Email情報の設定
                With .EmailInfo
                    .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                    .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                End With

                .TargetAddressType = source.SendConfiguration.TargetAddressType
                ' 宛先情報の設定
                With .AddressInfo

                    .SendMode = source.SendConfiguration.AddressInfo.SendMode

                    ' Email
                    With .EmailMode
                        .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                    End With

                    ' FTPサーバー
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

                    ' WindowsフォルダSMB
                    With .SmbMode
                        .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                        .User = source.SendConfiguration.AddressInfo.SmbMode.User
                        .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                        .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                    End With

                    ' BOX
                    With .BoxMode
                        .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                        .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                    End With

                    ' FAX相手先
                    With .FaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                    End With
                    ' IFAX
                    With .IfaxMode
                        .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                    End With
                    ' SIP-FAX
                    With .SipFaxMode
                        .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                    End With
                    ' IPAddress Fax
                    With .IPAddressFaxMode
                        .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                    End With
                    ' WebDAV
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
                    ' The S/MIME setting is copied member by member into the SmimeSetting object
                    ' dest already has, while SmimeData is assigned as a whole.
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                End With
            End With

            ' FAX送信情報の設定
            With .FaxConfiguration

                ' 対応機種
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                ' FAX通信情報の設定
                With .FaxCommonMode
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                    ' 通信回線の設定
                    With .CommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                    End With
                    .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                    .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                    .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF
                    ' 通信動作の設定
                    With .InOutSide
                        .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                        .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                    End With
                    .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                    .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                End With

                ' FAX送信モードの設定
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
                ' IFAX
                With .IfaxMode
                    '　対応機能
                    With .Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                        With .ResolutionCapability
                            ' V50 stores these resolution flags as strings. Through ChengeBoolean
                            ' an empty value becomes False, so an entry with no resolution data
                            ' converts with all five flags off.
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
            ' The edit flag is translated through GetEditFlag rather than copied, so the V53 entry
            ' gets the mapped value.
            .EditFlag = GetEditFlag(source.EditFlag)

        End With

        Return dest
    End Function
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        ' In Visual Basic a Nothing string also compares equal to "", so Nothing yields False as
        ' well. Any other text goes through CBool, which accepts "True" or "False" in any letter
        ' case and numeric text, where zero gives False and any other number gives True. Text such
        ' as "yes" raises InvalidCastException.
        If strParam = "" Then Return False Else Return CBool(strParam)
    End Function
    '----------------------------------------------
    '   List、Itemの変換メソッド
    '----------------------------------------------
    Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection

        ' Converts every item with no send-mode filter, unlike CreateCollection, and keeps source
        ' order.
        Dim destList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection

        For Each source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr In sourceList
            destList.Add(Convert(source))
        Next

        Return destList

    End Function


    Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr

        Dim dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr

        ' Defaults are set first so that any V53 member the reflection transfer leaves unfilled
        ' still holds a value.
        dest.SetDefault(True)

        CTransferByReflection.Transfer(source, CObj(dest))

        ' Assigned after the transfer so that the value from GetEditFlag replaces whatever the
        ' transfer wrote into EditFlag.
        dest.EditFlag = GetEditFlag(source.EditFlag)

        Return dest

    End Function


End Class
End Namespace
