' Converts V52 CAbbr entries into V53 CAbbr entries. CreateCollection builds a fresh V53
' collection from the V52 entries that pass IsEnableSendMode. MoveCollection writes converted V52
' edits onto the V53 entries already flagged as edited, from a given index on. Both rely on
' ConvertItem, which copies settings field by field into an existing or new V53 object. Convert
' does the same job without the send-mode filter: it defaults a V53 object, hands it to
' CTransferByReflection.Transfer, and like ConvertItem ends by mapping the edit flag through
' CCommon.GetEditFlag.
Option Strict Off
Option Explicit On

Imports DRADEVIO.bt.psa.v4.DataObjectV52
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V52toV53.Common
Imports V52Address = DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address
Imports V53Address = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports V53Parameter = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.Parameter

Namespace V52toV53.Address
''' <summary>
''' Holds only Shared functions and no fields, so every call works solely on its arguments and keeps
''' no state between calls.
''' </summary>
Public Class CAbbr

#Region "'  公開メソッド"
    ''' <summary>
    ''' Builds a new V53 collection in source order. Entries failing IsEnableSendMode are dropped,
    ''' so the result can be shorter than sourceList, and an empty sourceList yields an empty
    ''' collection.
    ''' </summary>
    Public Shared Function CreateCollection(ByVal sourceList As V52Address.CAbbrCollection) As V53Address.CAbbrCollection

        Dim destCollection As New V53Address.CAbbrCollection
        'V52での新規登録を除外するためコレクションのループ処理
        For Each source As V52Address.CAbbr In sourceList
            If IsEnableSendMode(source) = True Then
                ' Passing Nothing makes ConvertItem allocate a new V53 object, which is what gets
                ' added.
                destCollection.Add(CAbbr.ConvertItem(source, Nothing))
            End If
        Next

        Return destCollection

    End Function

    ''' <summary>
    ''' Overwrites, in place, the V53 entries from intStartIndex on that are flagged Appended or
    ''' Modified. It pairs them in order with the V52 entries flagged Appended, Modified or Deleted
    ''' that pass IsEnableSendMode, and returns how many were overwritten. Example: destList flags
    ''' from index 2 are Modified, Registered, Appended, so the slots are 2 and 4. Enabled sources A
    ''' (Registered), B (Deleted), C (Appended) and D (Modified) give: A is skipped, B fills slot 2,
    ''' C fills slot 4, D finds no slot left, and 2 is returned.
    ''' </summary>
    Public Shared Function MoveCollection(ByVal sourceList As V52Address.CAbbrCollection, _
                                    ByRef destList As V53Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

        Dim intI As Integer
        Dim intArraySize As Integer = 0
        ' Grows by one element for each edited destination entry found and holds its destList
        ' index; it stays Nothing when none are found.
        Dim aryEditIndex() As Integer = Nothing
        ' Index of the next unused slot in aryEditIndex, and at the end the count of entries
        ' converted.
        Dim intJ As Integer = 0

        With destList
            ' A start index past the last entry skips all work and returns 0. A start of Count-1
            ' still checks the last entry.
            If intStartIndex <= .Count - 1 Then
                ' 編集された情報だけをコレクションから抜き出す
                For intI = intStartIndex To .Count - 1
                    ' Destination entries flagged Deleted or Registered fall to Case Else, so they
                    ' are never chosen as slots.
                    Select Case .Item(intI).EditFlag
                        Case CEnumDefine.EEditFlag.Appended, CEnumDefine.EEditFlag.Modified
                            ' ReDim Preserve reallocates and copies the array on every hit, so n
                            ' edited entries cost n reallocations.
                            ReDim Preserve aryEditIndex(intArraySize)
                            aryEditIndex(intArraySize) = intI
                            intArraySize += 1
                        Case Else
                    End Select
                Next

                ' 編集分がある場合のみ処理を行う
                If intArraySize > 0 Then
                    ' Reached only when at least one slot was found. Sources are consumed in order
                    ' and slots are filled in order, so the nth qualifying source overwrites the
                    ' nth edited destination.
                    For Each source As V52Address.CAbbr In sourceList
                        ' Registered sources are neither converted nor counted, while Deleted
                        ' sources, unlike Deleted destinations, can fill a slot.
                        Select Case source.EditFlag
                            ' 変換対象
                            Case EEditFlag.Appended, EEditFlag.Modified, EEditFlag.Deleted
                                ' 送信モードが有効かチェック
                                If IsEnableSendMode(source) = True Then
                                    ' Once every slot is used, the remaining sources are ignored
                                    ' rather than appended, so sources beyond the slot count are
                                    ' not carried over by this call.
                                    If intJ >= intArraySize Then Exit For
                                    ' The slot already holds an object, so ConvertItem fills that
                                    ' object instead of creating one, and its position in destList
                                    ' is unchanged.
                                    CAbbr.ConvertItem(source, .Item(aryEditIndex(intJ)))
                                    intJ += 1
                                End If

                            ' 変換対象外
                            Case EEditFlag.Registered
                        End Select
                    Next
                End If
            End If
        End With

        ' Equals the number of slots filled, between 0 and the number of edited destination
        ' entries.
        Return intJ

    End Function

    ''' <summary>
    ''' Returns False only when WhatIsMySendMode equals SendModeType.NotRegistered; every other
    ''' value counts as enabled.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As V52Address.CAbbr) As Boolean

        ' 送信モードがIFAXとSIP-FAX以外なら有効データとみなす。
        Select Case source.WhatIsMySendMode
            Case SendModeType.NotRegistered, SendModeType.NotRegistered, SendModeType.NotRegistered
                Return False
            Case Else
                Return True
        End Select

    End Function

    ''' <summary>
    ''' Copies a V52 entry into dest, creating dest when it is Nothing, and returns that same
    ''' object. Apart from ReferLicence, it writes into sub-objects dest already holds and never
    ''' creates them, so a Nothing SendConfiguration or FaxConfiguration part would raise
    ''' NullReferenceException. Values are assigned as read, without range checks, and EditFlag is
    ''' set last through GetEditFlag.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As V52Address.CAbbr, ByRef dest As V53Address.CAbbr) As V53Address.CAbbr

        If dest Is Nothing Then
            ' Because dest is ByRef, the caller's variable also receives this new object.
            dest = New V53Address.CAbbr
        End If

        With dest
            ' AbbrNo
            .AbbrNo = source.AbbrNo
            ' Name
            .Name = source.Name
            ' SearchKey
            .SearchKey = source.SearchKey
            ' IsWellUse
            .IsWellUse = source.IsWellUse
            ' EnableCommunicationSetting
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            ' ReferLicence
            ' V53への定値
            .ReferLicence = New V53Parameter.CReferLicence
            ' ReferLicence is replaced with a new object rather than filled, so whatever dest held
            ' there before is discarded. Only ReferPossibleLevel comes from the source;
            ' UseReferLicence is fixed to Level and ReferGroupNo to 0.
            .ReferLicence.UseReferLicence = "Level"

            ' ReferPossibleLevel
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            ' V53への定値
            .ReferLicence.ReferGroupNo = "0"

            ' SendConfiguration
            With .SendConfiguration
                ' SendGroup
                .SendGroup = source.SendConfiguration.SendGroup

                ' NotificationMode
                With .NotificationMode
                    ' IsNotification
                    .IsNotification = source.SendConfiguration.NotificationMode.IsNotification

                    ' EmailMode
                    With .EmailMode
                        ' ToInfo
                        .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With
                End With

                ' EmailInfo
                With .EmailInfo
                    ' SubjectNo
                    .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                    ' ContentsNo
                    .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                End With

                ' TargetAddressType
                .TargetAddressType = source.SendConfiguration.TargetAddressType

                ' AddressInfo
                With .AddressInfo
                    ' SendMode
                    .SendMode = source.SendConfiguration.AddressInfo.SendMode

                    ' EmailMode
                    With .EmailMode
                        ' ToInfo
                        .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                    End With

                    ' FtpServerMode
                    With .FtpServerMode
                        ' User
                        .User = source.SendConfiguration.AddressInfo.FtpServerMode.User
                        ' Password
                        .Password = source.SendConfiguration.AddressInfo.FtpServerMode.Password
                        ' Folder
                        .Folder = source.SendConfiguration.AddressInfo.FtpServerMode.Folder
                        ' Address
                        .Address = source.SendConfiguration.AddressInfo.FtpServerMode.Address
                        ' PortNo
                        .PortNo = source.SendConfiguration.AddressInfo.FtpServerMode.PortNo
                        ' IsProxy
                        .IsProxy = source.SendConfiguration.AddressInfo.FtpServerMode.IsProxy
                        ' IsAnonymous
                        .IsAnonymous = source.SendConfiguration.AddressInfo.FtpServerMode.IsAnonymous
                        ' IsPassive
                        .IsPassive = source.SendConfiguration.AddressInfo.FtpServerMode.IsPassive
                    End With

                    ' SmbMode
                    With .SmbMode
                        ' Host
                        .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                        ' User
                        .User = source.SendConfiguration.AddressInfo.SmbMode.User
                        ' Password
                        .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                        ' Folder
                        .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder

                    End With

                    ' BoxMode
                    With .BoxMode
                        ' Name
                        .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                        ' BoxID
                        .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID

                    End With

                    ' FaxMode
                    With .FaxMode
                        ' PhoneNumber
                        .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                    End With

                    ' IfaxMode
                    With .IfaxMode
                        ' ToInfo
                        .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                    End With

                    ' SipFaxMode
                    With .SipFaxMode
                        ' PhoneNumber
                        .PhoneNumber = source.SendConfiguration.AddressInfo. _
                               SipFaxMode.PhoneNumber
                    End With

                    ' v4.0
                    ' IPAddressFaxMode
                    With .IPAddressFaxMode
                        .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                        .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                    End With
                    ' WebDavMode
                    With .WebDavMode
                        .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                        .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                        .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                        .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                        .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                        .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                        .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                    End With
                    ' v4.0
                    ' AbbrNo
                    .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                    ' GroupAbbrNo
                    .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                    ' v5.5
                    ' SmimeSetting
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    ' SmimeData
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                End With
            End With

            ' FaxConfiguration
            With .FaxConfiguration

                ' NetworkFaxMode
                ' Model
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                ' FaxCommonMode
                With .FaxCommonMode
                    ' FaxCapability
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                    ' CommLine
                    With .CommLine
                        ' IsAutoInfo
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        ' Line
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                    End With

                    ' IsOverseas
                    .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                    ' IsEcmOFF
                    .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                    ' IsV34ModemOFF
                    .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                    ' InOutSide
                    With .InOutSide
                        ' Enable
                        .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                        ' Side
                        .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                    End With

                    ' NumberOfOriginal
                    .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                    ' IsCheck
                    .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                End With

                ' FaxSendMode
                With .FaxSendMode
                    ' IsQuickSend
                    .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                    ' IsPasswordSend
                    .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                    ' IsPollingSend
                    .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                    ' IsFCode
                    .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                    ' IdSend
                    .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                    ' Timer
                    With .Timer
                        ' IsEnable
                        .IsEnable = source.FaxConfiguration.FaxSendMode.Timer. _
                                IsEnable

                        ' TimeAccessValue
                        With .TimeAccessValue
                            ' Hour
                            .Hour = source.FaxConfiguration.FaxSendMode.Timer. _
                                TimeAccessValue.Hour
                            ' Minute
                            .Minute = source.FaxConfiguration.FaxSendMode.Timer. _
                                TimeAccessValue.Minute
                        End With
                    End With
                    ' TxSUB
                    .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                    ' TxPWD
                    .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                End With

                ' IfaxMode
                With .IfaxMode
                    ' Capability
                    With .Capability
                        ' IfaxCapability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode. _
                                Capability.IfaxCapability

                        ' ResolutionCapability
                        With .ResolutionCapability
                            ' IsResol200_100
                            .IsResol200_100 = _
                                ChengeBoolean(source.FaxConfiguration.IfaxMode. _
                                Capability.ResolutionCapability.Resol200_100)
                            ' IsResol200_200
                            .IsResol200_200 = _
                                ChengeBoolean(source.FaxConfiguration.IfaxMode. _
                                Capability.ResolutionCapability.Resol200_200)
                            ' IsResol300_300
                            .IsResol300_300 = _
                                ChengeBoolean(source.FaxConfiguration.IfaxMode. _
                                Capability.ResolutionCapability.Resol300_300)
                            ' IsResol400_400
                            .IsResol400_400 = _
                                ChengeBoolean(source.FaxConfiguration.IfaxMode. _
                                Capability.ResolutionCapability.Resol400_400)
                            ' IsResol600_600
                            .IsResol600_600 = _
                                ChengeBoolean(source.FaxConfiguration.IfaxMode. _
                                Capability.ResolutionCapability.Resol600_600)
                        End With

                        ' PaperCapability
                        With .PaperCapability
                            ' IsFaxOriginalWidth1
                            .IsFaxOriginalWidth1 = source.FaxConfiguration. _
                                IfaxMode.Capability.PaperCapability. _
                                IsFaxOriginalWidth1
                            ' IsFaxOriginalWidth2
                            .IsFaxOriginalWidth2 = source.FaxConfiguration. _
                                IfaxMode.Capability.PaperCapability. _
                                IsFaxOriginalWidth2
                            ' IsFaxOriginalWidth3
                            .IsFaxOriginalWidth3 = source.FaxConfiguration. _
                                IfaxMode.Capability.PaperCapability. _
                                IsFaxOriginalWidth3
                        End With

                        ' Compression
                        With .Compression
                            ' IsMh
                            .IsMh = source.FaxConfiguration.IfaxMode.Capability. _
                                Compression.IsMh
                            ' IsMr
                            .IsMr = source.FaxConfiguration.IfaxMode.Capability. _
                                Compression.IsMr
                            ' IsMmr
                            .IsMmr = source.FaxConfiguration.IfaxMode.Capability. _
                                Compression.IsMmr
                            ' IsJbig
                            .IsJbig = source.FaxConfiguration.IfaxMode.Capability. _
                                Compression.IsJbig
                        End With
                    End With
                End With
            End With

            ' EditFlag
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        End With

        ' MoveCollection ignores this value because it already holds the object, while
        ' CreateCollection uses it to add the newly created entry.
        Return dest

    End Function

    ''' <summary>
    ''' Turns the string resolution flags of the V52 IfaxMode capability into Booleans for the V53
    ''' IsResol properties. An empty string gives False, and so does Nothing, because VB compares
    ''' Nothing equal to "".
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
        If strParam = "" Then
            Return False
        Else
            ' CBool accepts True/False text and numbers, so "True" or "1" gives True and "0" gives
            ' False. Text it cannot convert raises InvalidCastException, which aborts the whole
            ' ConvertItem call.
            Return CBool(strParam)
        End If
    End Function


    ''' <summary>
    ''' Unlike CreateCollection, this converts every entry with no send-mode filter, keeping source
    ''' order and count.
    ''' </summary>
    Public Shared Function Convert(ByVal sourceList As V52Address.CAbbrCollection) As V53Address.CAbbrCollection

        Dim destList As New V53Address.CAbbrCollection

        For Each source As V52Address.CAbbr In sourceList
            destList.Add(Convert(source))
        Next

        Return destList

    End Function

    ''' <summary>
    ''' Builds a V53 entry through CTransferByReflection rather than the field-by-field copy in
    ''' ConvertItem, so the fixed ReferLicence values set there are not applied here.
    ''' </summary>
    Public Shared Function Convert(ByVal source As V52Address.CAbbr) As V53Address.CAbbr
        Dim dest As New V53Address.CAbbr
        ' Defaults are set first, so any property the transfer leaves alone still holds its V53
        ' default.
        dest.SetDefault(True)

        ' Transfer is given an Object-typed variable that refers to the same instance, so changes
        ' it makes to that instance are visible through dest.
        Dim objDest As Object = dest
        CTransferByReflection.Transfer(source, objDest)
        ' Set after the transfer so the flag mapped by GetEditFlag overrides anything the transfer
        ' wrote to EditFlag.
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        Return dest
    End Function
#End Region

End Class
End Namespace
