' Converts V67 address-book abbreviation entries into V72 entries, either by building a new V72
' collection or by writing into existing slots of one. CreateCollection and MoveCollection both
' drop entries in Box, BoxBody or BoxFiery send mode through IsEnableSendMode, and both hand the
' field copying to ConvertItem. ConvertItem copies each property by hand, fixes two
' reference-licence fields, and maps the edit flag through CCommon.GetEditFlag. The Convert
' overloads take a separate path: they keep every entry, start each V72 object from
' SetDefault(True), and copy properties with CTransferByReflection.Transfer. MoveCollection needs
' a V72 collection that already holds entries flagged Appended or Modified, because it only fills
' those slots.
Option Explicit On
Option Strict On

Namespace V67toV72.Address

    ''' <summary>
    ''' Every member shown is Shared and the class keeps no fields, so calls share no state and can
    ''' be made in any order.
    ''' </summary>
    Public Class CAbbr
        ''' <summary>
        ''' アドレス帳引数の取得
        ''' </summary>
        ''' <param name="sourceList">ソース</param>
        ''' <returns>コレクション</returns>
        Public Shared Function CreateCollection(sourceList As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbrCollection
            ' Entries are added in source order, and skipped entries leave no gap. Passing Nothing
            ' to ConvertItem makes it allocate a fresh V72 entry for each kept source entry.
            Dim DestList As New DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbrCollection()

            For Each source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CAbbr In sourceList
                ' Example: three source entries where the second is in Box send mode give a
                ' two-entry result made from the first and third.
                If (IsEnableSendMode(source) = True) Then
                    DestList.Add(ConvertItem(source, Nothing))
                End If
            Next
            Return DestList
        End Function
        ''' <summary>
        ''' アドレス帳コレクション格納
        ''' </summary>
        ''' <param name="sourceList">ソース</param>
        ''' <param name="destList">デスト</param>
        ''' <param name="intStartIndex">変換開始インデックス</param>
        Public Shared Function MoveCollection(sourceList As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CAbbrCollection, ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbrCollection, intStartIndex As Integer) As Integer
            ' arr holds the dest indexes that may be overwritten. ReDim Preserve grows it by one
            ' element per match, and it stays Nothing when nothing matches, which is why the later
            ' loop is guarded by TargetCount.
            Dim arr As Integer() = Nothing
            Dim TargetCount As Integer = 0
            Dim ConvertCount As Integer = 0
            With destList
                ' Runs only when at least one entry exists from intStartIndex onward; otherwise
                ' nothing is written and 0 is returned. Example: with 5 entries, start index 4 is
                ' processed but start index 5 is not.
                If (intStartIndex < .Count) Then
                    ' ConvertListから開始インデックスまで
                    ' メインデータが追加の場合カウントアップ
                    For i As Integer = intStartIndex To .Count - 1
                        ' Only dest entries flagged Appended or Modified become targets; every
                        ' other entry is left untouched. Example: with start index 2 and flags
                        ' Modified, Registered, Appended at indexes 2, 3 and 4, arr becomes {2, 4}
                        ' and TargetCount is 2.
                        Select Case .Item(i).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV72.Device.Common.CEnumDefine.EEditFlag.Modified
                                ReDim Preserve arr(TargetCount)
                                arr(TargetCount) = i
                                TargetCount = TargetCount + 1
                            Case Else
                        End Select
                    Next

                    ' When no dest slot qualifies, the source list is not walked at all and the
                    ' function returns 0.
                    If (0 < TargetCount) Then
                        For Each source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CAbbr In sourceList
                            Select Case source.EditFlag
                                ' A source entry must carry a V67 Appended, Registered or Modified
                                ' flag and also pass the send-mode check. Entries failing either
                                ' test are skipped without using up a target slot.
                                Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Appended, DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Registered, DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.EEditFlag.Modified
                                    If (IsEnableSendMode(source) = True) Then
                                        ' Overwrites the existing dest entry in place rather than
                                        ' adding one. Once every slot is filled, the remaining
                                        ' qualifying source entries are not moved.
                                        If ConvertCount >= TargetCount Then Exit For
                                        ' The slot object is not Nothing, so ConvertItem writes
                                        ' into it instead of allocating a new one. The n-th
                                        ' qualifying source entry lands in the n-th target slot in
                                        ' index order; in the example above, the first goes to
                                        ' index 2 and the second to index 4.
                                        ConvertItem(source, .Item(arr(ConvertCount)))
                                        ConvertCount = ConvertCount + 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With
            ' The result is the number of slots overwritten, from 0 up to TargetCount. It is 0
            ' when the start index is at or past the end, or when no dest slot or no source entry
            ' qualifies.
            Return ConvertCount
        End Function
        ''' <summary>
        ''' SendModeによるコレクション格納可否
        ''' </summary>
        ''' <param name="source">ソース</param>
        ''' <returns>True:格納可</returns>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CAbbr) As Boolean
            ' Starts as True, so any send mode outside the three listed box modes is accepted.
            Dim ret As Boolean = True
            Select Case CType(source.WhatIsMySendMode(), DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.SendModeType)
                Case DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.SendModeType.Box, DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.SendModeType.BoxBody, DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine.SendModeType.BoxFiery
                    ret = False
            End Select
            Return ret
        End Function
        ''' <summary>
        ''' Item変換
        ''' </summary>
        ''' <param name="source">ソース</param>
        ''' <returns>デスト</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CAbbr, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbr
            ' Because dest is ByRef, an entry allocated here is also handed back to the caller's
            ' variable, and the same object is returned.
            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbr()
            End If
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is replaced with a new object on every call, so a reused dest loses
                ' its previous licence settings. UseReferLicence is always set to "Level" and
                ' ReferGroupNo to "0"; only ReferPossibleLevel is taken from the source.
                .ReferLicence = New DataObjectV72.Device.Address.Parameter.CReferLicence()
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"
                ' Unlike ReferLicence, SendConfiguration and the nested settings below are not
                ' replaced. Their members are assigned onto whatever dest already holds, so on a
                ' reused entry any member not listed here keeps its prior value.
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification
                        .EmailMode.ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                    End With
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With
                    ' The send mode copied below is the same value IsEnableSendMode tested, so
                    ' entries reaching this method through CreateCollection or MoveCollection
                    ' never carry one of the box modes. A direct caller of this public method gets
                    ' no such filtering.
                    .TargetAddressType = source.SendConfiguration.TargetAddressType
                    With .AddressInfo
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode
                        .EmailMode.ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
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
                        .FaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        .IfaxMode.ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        .SipFaxMode.PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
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
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With
                With .FaxConfiguration
                    ' The fax configuration is copied member by member in the same way: nested
                    ' objects are written through rather than recreated.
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
                    With .IfaxMode.Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                        With .ResolutionCapability
                            ' The V67 resolution flags are text while the V72 ones are Booleans,
                            ' so each one goes through ChengeBoolean.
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
                ' The flag is set last from the source flag through GetEditFlag. A slot reused by
                ' MoveCollection therefore takes the source entry's mapped flag and does not keep
                ' its earlier Appended or Modified flag.
                .EditFlag = DataConvertV72.UnityToUnity.V67toV72.Common.CCommon.GetEditFlag(source.EditFlag)
            End With

            Return dest
        End Function
        ''' <summary>
        ''' Bool関数に変換
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In Visual Basic, Nothing compares equal to "", so a missing value also gives False.
            ' Any other text goes to CBool, which accepts True or False in any letter case and
            ' numeric text (zero gives False), and throws InvalidCastException for anything else.
            If (strParam = "") Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function
        ''' <summary>
        ''' Unlike CreateCollection, this overload applies no send-mode filter: every source entry
        ''' produces one dest entry, in order.
        ''' </summary>
        Public Shared Function Convert(sourceList As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbrCollection
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbrCollection
            For Each source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CAbbr In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function

        Public Shared Function Convert(source As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Address.CAbbr) As DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbr
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV72.Device.Address.CAbbr
            ' Defaults are applied first, so any property the reflection copy does not set keeps
            ' its V72 default.
            dest.SetDefault(True)
            Dim destObject As Object = dest
            CTransferByReflection.Transfer(source, destObject)
            ' Set after the transfer, so the stored flag is the value mapped by GetEditFlag
            ' whatever the transfer placed in EditFlag.
            dest.EditFlag = DataConvertV72.UnityToUnity.V67toV72.Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function

    End Class

End Namespace
