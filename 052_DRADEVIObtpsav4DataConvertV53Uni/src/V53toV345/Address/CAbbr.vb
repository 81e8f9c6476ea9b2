' Converts CAbbr entries from the V53 data objects into the V345 data objects. CreateCollection
' builds a fresh V345 collection from the V53 entries that pass IsEnableSendMode. MoveCollection
' instead rewrites existing V345 entries flagged as modified or deleted, filling them in order
' with qualifying V53 entries while each slot keeps its own AbbrNo. Both routes go through
' ConvertItem, which copies the nested send, fax and Internet fax settings field by field into a
' new or supplied V345 object and maps the edit flag through CCommon.GetEditFlag. The two Convert
' overloads take a separate route: they apply no send-mode filter and copy through SetDefault and
' CTransferByReflection.Transfer.
Imports DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V53toV345.Common

Namespace V53toV345.Address

    ''' <summary>
    ''' Holds only Shared functions and no fields, so each conversion depends only on its arguments
    ''' and on the objects passed by reference.
    ''' </summary>
    Public Class CAbbr

#Region "Methods"

        ''' <summary>
        ''' CAbbrCollectionへ変換する
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObjectV345.Device.Address.CAbbrCollection

            ' Source order is kept, and entries rejected by IsEnableSendMode are dropped, so the
            ' result can be shorter than sourceList; an empty source gives an empty collection.
            Dim newList As New DataObjectV345.Device.Address.CAbbrCollection
            For Each source As DataObjectV53.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(source) Then
                    ' Passing Nothing makes ConvertItem allocate a separate new V345 object for
                    ' each entry.
                    newList.Add(ConvertItem(source, Nothing))
                End If
            Next
            Return newList

        End Function

        ''' <summary>
        ''' Abbrの削除、更新後の処理
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <param name="destList"></param>
        ''' <param name="intStartIndex"></param>
        ''' <returns>配列数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection, _
                                            ByRef destList As DataObjectV345.Device.Address.CAbbrCollection, _
                                            ByVal intStartIndex As Integer) As Integer

            ' intArray starts as Nothing and grows by one element per matching slot through ReDim
            ' Preserve, so intFmlCnt is always its length and it stays Nothing when no slot
            ' matches.
            Dim intArray() As Integer = Nothing
            Dim intFmlCnt As Integer = 0
            Dim intItemCnt As Integer = 0

            ' When intStartIndex is not below destList.Count, nothing is scanned or changed
            ' and 0 is returned.
            If intStartIndex < destList.Count Then
                '更新、削除された床番号の取得
                For i As Integer = intStartIndex To destList.Count - 1
                    ' Collects the indices of slots at or after intStartIndex whose V345 flag is
                    ' Modified or Deleted. For example, with intStartIndex 2 and slots 2, 3 and 4
                    ' flagged Modified, another flag and Deleted, intArray becomes {2, 4} and
                    ' intFmlCnt is 2.
                    Select Case destList.Item(i).EditFlag
                        Case DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified, _
                             DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Deleted
                            ReDim Preserve intArray(intFmlCnt)
                            intArray(intFmlCnt) = i
                            intFmlCnt += 1
                    End Select
                Next

                '更新、削除されたデータの移し変え
                If intFmlCnt > 0 Then
                    ' Source entries are scanned in collection order, and the n-th qualifying
                    ' entry (flag Registered, Modified or Deleted, and send mode enabled) fills
                    ' the n-th collected slot.
                    For Each source As DataObjectV53.Device.Address.CAbbr In sourceList
                        Select Case source.EditFlag
                            Case DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                 DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
                                If IsEnableSendMode(source) Then
                                    ' Stops once every collected slot has been filled, so surplus
                                    ' source entries are ignored; if fewer entries qualify, the
                                    ' remaining collected slots are left untouched.
                                    If intItemCnt >= intFmlCnt Then Exit For
                                    ' ConvertItem overwrites AbbrNo with the source's number, so
                                    ' the slot's own number is saved here and written back after
                                    ' the conversion.
                                    Dim strAbbrNo As String = destList.Item(intArray(intItemCnt)).AbbrNo
                                    ' The slot is not Nothing, so ConvertItem writes into that
                                    ' existing object instead of creating one, and the slot's
                                    ' EditFlag becomes the mapped source flag.
                                    ConvertItem(source, destList.Item(intArray(intItemCnt)))
                                    destList.Item(intArray(intItemCnt)).AbbrNo = strAbbrNo
                                    intItemCnt += 1
                                End If
                        End Select
                    Next
                End If
            End If
            ' Returns the number of slots rewritten. It is 0 when no slot matched or intStartIndex
            ' was out of range. In the example above, three qualifying source entries would give
            ' 2.
            Return intItemCnt
        End Function

        ''' <summary>
        ''' ネットワークファイル送信モードがすべてOFFの場合、
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataObjectV53.Device.Address.CAbbr) As Boolean

            ' Only the None and NotRegistered send modes reject an entry; every other value
            ' returned by WhatIsMySendMode lets it be converted.
            Select Case source.WhatIsMySendMode()
                Case DataObjectV53.Device.Common.CEnumDefine.SendModeType.None, _
                     DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DataObjectV53.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
                Case Else
                    Return True
            End Select

        End Function

#Region "ConvertItem"
        ''' <summary>
        ''' DataObjectV53.Device.Address.CAbbr to DataObjectV345.Device.Address.CAbbr
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.Address.CAbbr, ByRef dest As DataObjectV345.Device.Address.CAbbr) As DataObjectV345.Device.Address.CAbbr

            ' Because dest is ByRef, a newly created object is also assigned back to the caller's
            ' variable.
            If dest Is Nothing Then
                dest = New DataObjectV345.Device.Address.CAbbr
            End If
            ' The nested objects (SendConfiguration, FaxConfiguration and their children) are not
            ' created here but written through the ones dest already holds, so they must be
            ' non-Nothing. When a reused dest is passed, any field not assigned below keeps its
            ' previous value.
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence
                .ReferLicence = New DataObjectV345.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' CSendConfiguration
                With .SendConfiguration
                    ' From here the send configuration is copied member by member, down through
                    ' notification, e-mail info and every address mode, into dest's existing
                    ' sub-objects.
                    .SendGroup = source.SendConfiguration.SendGroup

                    ' CNotificationMode
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification

                        ' CEmailMode
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With
                    End With

                    ' CEmailInfo
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With

                    ' Target address type
                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    ' CAddressInfo
                    With .AddressInfo
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        ' CEmailMode
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

                        ' CFtpServerMode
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

                        ' CSmbMode
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With

                        ' CBoxMode
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        ' CFaxMode
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With

                        ' CIfaxMode
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With

                        ' CSipFaxMode
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        'CIPAddressFaxMode
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        ' CWebDavMode
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With

                        ' AddressInfo's own AbbrNo and GroupAbbrNo are copied as they are,
                        ' separately from the top-level AbbrNo that MoveCollection restores.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        ' CSmimeSetting
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        ' Certificate size and data are copied as separate members, so any
                        ' consistency between them rests on the source values.
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With
                ' CFaxConfiguration
                With .FaxConfiguration

                    ' Model
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    ' CFaxCommonMode
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        ' CCommLine
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line

                            '----------------------------------------------------------------------
                            '   V3.4.5.007_SystemLine3を選択時は入り切り設定なしとする
                            '   LineがLine3のとき、CommLineをNoneにする
                            '----------------------------------------------------------------------
                            If source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") _
                            OrElse source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4") Then
                                ' Line is copied first and must be non-Nothing for the Equals
                                ' checks. For example, a source Line of "Line3" gives Line "Line3"
                                ' and CommLine "None"; for "Line1", CommLine is not assigned here
                                ' and keeps dest's existing value.
                                .CommLine = "None"
                            End If
                        End With

                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        ' CInOutSide
                        With .InOutSide
                            .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                            .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                        End With

                        .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                        .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                    End With

                    ' CFaxSendMode
                    With .FaxSendMode
                        .IsQuickSend = source.FaxConfiguration.FaxSendMode.IsQuickSend
                        .IsPasswordSend = source.FaxConfiguration.FaxSendMode.IsPasswordSend
                        .IsPollingSend = source.FaxConfiguration.FaxSendMode.IsPollingSend
                        .IsFCode = source.FaxConfiguration.FaxSendMode.IsFCode
                        .IdSend = source.FaxConfiguration.FaxSendMode.IdSend
                        ' CTimer
                        With .Timer
                            ' Timer enable and hour/minute are copied separately, so a disabled
                            ' timer still carries the source's time values.
                            .IsEnable = source.FaxConfiguration.FaxSendMode.Timer.IsEnable
                            ' CTimeAccessValue
                            With .TimeAccessValue
                                .Hour = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Hour
                                .Minute = source.FaxConfiguration.FaxSendMode.Timer.TimeAccessValue.Minute
                            End With
                        End With
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD
                    End With

                    ' CIfaxMode
                    With .IfaxMode
                        ' CCapability
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            ' CResolutionCapability
                            With .ResolutionCapability
                                ' The V53 resolution values are strings while the V345 ones are
                                ' Booleans, so each value goes through ChengeBoolean.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With
                            ' CPaperCapability
                            With .PaperCapability
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With
                            ' CCompression
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                        End With
                    End With
                End With

                ' The V53 edit flag is mapped by CCommon.GetEditFlag rather than copied, because
                ' the two versions use separate flag enums.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            End With

            ' The returned object is the same instance now held in dest, so callers can use either
            ' the return value or the ByRef variable.
            Return dest
        End Function

        ''' <summary>
        ''' Converts a resolution string to a Boolean. Both "" and Nothing give False, because the
        ''' VB string comparison treats Nothing as empty. Anything else goes through CBool: "True"
        ''' gives True and "0" gives False, while text that is neither Boolean nor numeric raises
        ''' InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If

        End Function

#End Region

#End Region

#Region "Don't use"

        ''' <summary>
        ''' DataObjectV53.Device.Address.CAbbrCollection to DataObjectV345.Device.Address.CAbbrCollection
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns>DataObjectV345.Device.Address.CAbbrCollection</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataObjectV53.Device.Address.CAbbrCollection) As DataObjectV345.Device.Address.CAbbrCollection

            ' Unlike CreateCollection, no send-mode filter is applied, so every source entry
            ' produces one V345 entry in the same order.
            Dim newList As New DataObjectV345.Device.Address.CAbbrCollection
            For Each source As DataObjectV53.Device.Address.CAbbr In sourceList
                ' The argument is a single CAbbr, so this call resolves to the single-item
                ' overload below, not back to this one.
                newList.Add(Convert(source))
            Next
            Return newList

        End Function


        ''' <summary>
        ''' DataObjectV53.Device.Address.CAbbr to DataObjectV345.Device.Address.CAbbr
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns>DataObjectV345.Device.Address.CAbbr</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataObjectV53.Device.Address.CAbbr) As DataObjectV345.Device.Address.CAbbr

            Dim dest As New DataObjectV345.Device.Address.CAbbr
            ' Defaults are set before the transfer so that any property Transfer does not assign
            ' keeps its default value.
            dest.SetDefault(True)

            ' dest is passed as Object, so Transfer receives it through the untyped parameter
            ' rather than as a CAbbr.
            CTransferByReflection.Transfer(source, CObj(dest))

            '編集フラグ更新
            dest.EditFlag() = CCommon.GetEditFlag(source.EditFlag)

            ' EditFlag was assigned after Transfer, so the returned object carries the mapped flag
            ' whatever the transfer wrote there.
            Return dest

        End Function

#End Region

    End Class
End Namespace
