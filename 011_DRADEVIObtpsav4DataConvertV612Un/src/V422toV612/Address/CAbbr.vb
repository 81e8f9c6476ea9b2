' Converts address book entries from the V422 data objects to the V612 ones, either into a new
' collection or by writing over chosen entries of an existing V612 collection. CreateCollection
' and MoveCollection both pass each source entry through IsEnableSendMode and copy its fields one
' by one with ConvertItem. The two Convert overloads take every entry and copy it by reflection
' after SetDefault. ConvertItem fills a given destination in place, or creates one when it is
' Nothing, and ChengeBoolean turns the resolution strings into Booleans. All methods are Shared
' and keep no state between calls.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V422toV612.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DataOV422 = DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v4.DataObjectV612
Imports DataO612 = DRADEVIO.bt.psa.v4.DataObjectV612

Namespace V422toV612.Address
    ''' <summary>
    ''' アドレス帳変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

        ''' <summary>
        ''' CAbbrCollectionを生成する
        ''' </summary>
        ''' <param name="sourceList">アドレス帳情報</param>
        ''' <returns>Convert後のCAbbrCollection配列</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DataOV422.Device.Address.CAbbrCollection) _
                                                                                   As DataO612.Device.Address.CAbbrCollection

            Dim destList As New DataO612.Device.Address.CAbbrCollection

            For Each item As DataOV422.Device.Address.CAbbr In sourceList
                ' Entries whose send mode IsEnableSendMode rejects are dropped, so the result can
                ' hold fewer entries than sourceList, and the kept entries stay in source order.
                If IsEnableSendMode(item) Then
                    ' Passing Nothing makes ConvertItem create a new V612 entry each time, so no
                    ' two added items share an object.
                    destList.Add(ConvertItem(item, Nothing))
                End If
            Next

            Return destList

        End Function


        ''' <summary>
        ''' no を比較
        ''' </summary>
        ''' <param name="sourceList">アドレス帳情報</param>
        ''' <param name="destList">アドレス帳情報</param>
        ''' <param name="intStartIndex">開始インデックス</param>
        ''' <returns>コピー</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DataOV422.Device.Address.CAbbrCollection, _
                                                ByRef destList As DataO612.Device.Address.CAbbrCollection, _
                                                ByVal intStartIndex As Integer) As Integer
            ' count is the number of reusable destination slots found, and intArray holds their
            ' indexes. intCount is the number of slots already overwritten and is also the return
            ' value.
            Dim count As Integer = 0
            Dim intArray() As Integer = Nothing
            Dim intCount As Integer = 0

            '該当するインデックスのアドレス帳情報を取得
            With destList
                ' Nothing changes and 0 is returned unless intStartIndex is at or below the last
                ' index. A start beyond the last entry, or an empty destList, therefore does
                ' nothing.
                If intStartIndex <= .Count - 1 Then
                    For index As Integer = intStartIndex To .Count - 1
                        ' A slot can be reused only if its V612 EditFlag is Modified or Deleted.
                        ' Example: flags [Registered, Modified, Deleted, Modified] with
                        ' intStartIndex 1 give intArray {1, 2, 3} and count 3; with intStartIndex
                        ' 3 they give only {3}.
                        Select Case .Item(index).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                 DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common.CEnumDefine.EEditFlag.Deleted

                                ' ReDim Preserve grows the array by one element per hit and keeps
                                ' the earlier indexes, so intArray always has exactly count
                                ' elements.
                                ReDim Preserve intArray(count)
                                intArray(count) = index
                                count += 1
                        End Select
                    Next

                    'Convert後のアドレス帳情報を取得
                    If count > 0 Then
                        ' Qualifying source entries are paired with the collected slots in order,
                        ' the first going to the lowest index. Those beyond the number of slots
                        ' are not copied, since intArray holds exactly count indexes.
                        For Each item As DataOV422.Device.Address.CAbbr In sourceList
                            ' A source entry counts only when its V422 EditFlag is Registered,
                            ' Appended or Modified and its send mode passes IsEnableSendMode. With
                            ' five such entries and intArray {1, 2, 3}, slots 1, 2 and 3 are
                            ' written and 3 is returned.
                            Select Case item.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                    DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Modified
                                    If IsEnableSendMode(item) AndAlso intCount < count Then
                                        ' ConvertItem writes source.AbbrNo onto the slot, so the
                                        ' slot's own AbbrNo is saved here and put back after the
                                        ' copy. Every other copied field, EditFlag included, comes
                                        ' from the source.
                                        Dim strAbbrNo As String = .Item(intArray(intCount)).AbbrNo
                                        ConvertItem(item, .Item(intArray(intCount)))
                                        .Item(intArray(intCount)).AbbrNo = strAbbrNo
                                        intCount += 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With

            ' Returns how many destination entries were overwritten. It is 0 when no slot
            ' qualified, when the start index is past the end, or when no source entry qualified.
            Return intCount

        End Function


        ''' <summary>
        ''' loop文の中でSendModeの判定をする
        ''' </summary>
        ''' <param name="source">アドレス帳情報</param>
        ''' <returns>判定結果</returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DataOV422.Device.Address.CAbbr) As Boolean
            ' Entries whose send mode is NotRegistered, Box or WebDav are rejected, and any other
            ' value is accepted.
            Select Case source.WhatIsMySendMode()
                Case DataOV422.Device.Common.CEnumDefine.SendModeType.NotRegistered _
                    , DataOV422.Device.Common.CEnumDefine.SendModeType.Box _
                    , DataOV422.Device.Common.CEnumDefine.SendModeType.WebDav
                    Return False
                Case Else
                    Return True
            End Select
        End Function


        ''' <summary>
        ''' Convert
        ''' </summary>
        ''' <param name="source">アドレス帳情報</param>
        ''' <param name="dest">アドレス帳情報</param>
        ''' <returns>Convert後の CAbbr</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem _
        (ByVal source As DataOV422.Device.Address.CAbbr _
            , ByRef dest As DataO612.Device.Address.CAbbr _
        ) _
        As DataO612.Device.Address.CAbbr

            ' When dest is Nothing, a new V612 entry is created; because dest is ByRef, the
            ' caller's variable then refers to the same object that is returned. MoveCollection
            ' passes an existing entry, which is then overwritten in place.
            If dest Is Nothing Then
                dest = New DataO612.Device.Address.CAbbr()
            End If

            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' ReferLicence is the only nested part replaced by a new object, so any
                ' reference-licence values already on an existing dest are discarded.
                ' UseReferLicence and ReferGroupNo are fixed to "Level" and "0", and only
                ' ReferPossibleLevel comes from the source.
                .ReferLicence = New DataO612.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' The remaining nested parts are not recreated: their properties are assigned on
                ' whatever objects dest already holds. On an existing dest, any property not
                ' listed here keeps its previous value.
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

                        'SIP-FAX-Send MODEの設定
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With
                        'WebDav　Copy
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl

                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password

                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User

                        End With

                        ' Inside With .AddressInfo, these set the AddressInfo's own AbbrNo and
                        ' GroupAbbrNo, not the entry-level AbbrNo set at the top of this method.
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo
                        ' The S/MIME settings are copied field by field into the SmimeSetting dest
                        ' already has, while SmimeData is assigned as a whole.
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
                                ' The V422 resolution flags are strings and the V612 ones are
                                ' Booleans, so each goes through ChengeBoolean. A value that CBool
                                ' cannot read makes the whole conversion fail with an exception.
                                .IsResol200_100 _
                                    = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 _
                                    = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 _
                                    = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 _
                                    = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 _
                                    = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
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

                ' EditFlag is mapped through CCommon.GetEditFlag rather than copied, since the two
                ' versions use separate EEditFlag enumerations.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            End With

            Return dest

        End Function


        ''' <summary>
        ''' 取得Parameterを判定してBoolean値を変換する
        ''' </summary>
        ''' <param name="strParam">変換するパラメーター</param>
        ''' <returns> Boolean値</returns>
        ''' <remarks></remarks>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            '変換前パラメター
            If strParam = "" Then
                ' An empty string gives False here instead of reaching CBool, and so does Nothing,
                ' which VB compares equal to "".
                Return False
            End If
            ' CBool accepts "True" and "False" in any case, and numeric strings, where zero is
            ' False and any other number is True. Any other text raises InvalidCastException.
            Return CBool(strParam)
        End Function

        ''' <summary>
        ''' Convert
        ''' </summary>
        ''' <param name="sourceList">アドレス帳情報</param>
        ''' <returns>Convert後の Object(v612)</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DataOV422.Device.Address.CAbbrCollection) _
                                                                                   As DataO612.Device.Address.CAbbrCollection
            Dim destList As New DataO612.Device.Address.CAbbrCollection
            ' Unlike CreateCollection, every source entry is kept with no send-mode filter, and
            ' each is converted by the reflection-based overload below.
            For Each item As DataOV422.Device.Address.CAbbr In sourceList
                destList.Add(Convert(item))
            Next

            Return destList
        End Function


        ''' <summary>
        ''' Convert
        ''' </summary>
        ''' <param name="source">アドレス帳情報</param>
        ''' <returns>Convert後の Object(v612)</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DataOV422.Device.Address.CAbbr) _
                                                       As DataO612.Device.Address.CAbbr

            Dim dest As New DataO612.Device.Address.CAbbr()

            ' SetDefault(True) runs before the transfer, so values the transfer writes end up on
            ' top of the defaults instead of being reset by them.
            dest.SetDefault(True)

            ' dest goes to Transfer through an Object variable that refers to the same instance,
            ' so changes made through destObject show in dest. If Transfer replaced destObject
            ' with another object, dest and the returned value would not see it.
            Dim destObject As Object = dest
            CTransferByReflection.Transfer(source, destObject)

            ' EditFlag is set after the transfer, so the value mapped by GetEditFlag is the one
            ' that stays.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest

        End Function

    End Class ' CAbbr
End Namespace
