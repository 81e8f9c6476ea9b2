' Converts address-book abbreviation entries from the V41 data objects to their V50 counterparts,
' either one at a time or as whole collections. There are two copy paths. ConvertItem copies each
' field by hand and supplies fixed refer-licence values. The single-item Convert starts from V50
' defaults and copies matching members by reflection. CreateCollection builds a new collection
' from only those entries whose send mode is not None. MoveCollection instead overwrites existing
' V50 entries in place, pairing qualifying sources with destination slots in order. Every path
' ends by setting the edit flag through Common.CCommon.GetEditFlag rather than keeping a raw copy.
Imports DRADEVIO.bt.psa.v4.DataConvertV40
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Address

Namespace V41toV50.Address

Public Class CAbbr

    ''' <summary>
    ''' CAbbrコレクションをコピーする関数
    ''' 宛先は処理の中でインスタンス化する
    ''' 処理中では宛先のコレクションにコピーする
    ''' </summary>
    ''' <param name="sourceList">元となるCAbbrクラスのコレクション</param>
    ''' <returns>CAbbrクラスのコレクション</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateCollection(ByVal sourceList As DataObjectV41.Device.Address.CAbbrCollection) As DataObjectV50.Device.Address.CAbbrCollection

        ' A fresh collection is returned, so the caller's list is untouched; an empty source gives
        ' an empty result.
        Dim destList As New DataObjectV50.Device.Address.CAbbrCollection()

        For Each source As DataObjectV41.Device.Address.CAbbr In sourceList
            ' Entries whose send mode is None are dropped, so the result can hold fewer items than
            ' the source and positions need not line up between the two.
            If IsEnableSendMode(source) = True Then
                ' Passing Nothing makes ConvertItem create a new V50 entry for each kept source.
                destList.Add(ConvertItem(source, Nothing))
            End If
        Next

        Return destList

    End Function

    ''' <summary>
    ''' リストをコピーする関数
    ''' 宛先では処理の中でインスタンス化を行わない
    ''' 処理中では宛先のコレクションにコピーする
    ''' </summary>
    ''' <param name="sourceList">元となるCAbbrクラスのコレクション</param>
    ''' <returns>コピーしたアイテムの件数</returns>
    ''' <remarks></remarks>
    Public Shared Function MoveCollection(ByVal sourceList As DataObjectV41.Device.Address.CAbbrCollection, ByRef destList As DataObjectV50.Device.Address.CAbbrCollection, ByVal intStartIndex As Integer) As Integer

        ' iCount counts the destination slots found, aryIndex holds their positions, and j counts
        ' how many slots have been filled; j becomes the return value.
        Dim iCount As Integer = 0
        Dim aryIndex() As Integer = Nothing
        Dim i As Integer
        Dim j As Integer = 0
        Dim intRet As Integer = 0

        With destList
            ' A start index past the last item skips all work and returns 0, and so does an empty
            ' destination.
            If intStartIndex <= (.Count - 1) Then

                '作成するコレクションのインデックスの取得
                For i = intStartIndex To (.Count - 1)
                    ' Only slots flagged Appended or Modified may be overwritten; any other flag
                    ' leaves the existing entry as it is.
                    Select Case .Item(i).EditFlag
                        Case DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Appended, DataObjectV50.Device.Common.CEnumDefine.EEditFlag.Modified
                        Case Else
                            Continue For
                    End Select
                    ' The array grows by one element per match, which keeps the slot positions in
                    ' ascending order.
                    ReDim Preserve aryIndex(iCount)
                    aryIndex(iCount) = i
                    iCount = iCount + 1
                Next

                ' コピー
                If iCount > 0 Then
                    ' Example: take five destination items, a start index of 2, and flags
                    ' Appended, some other flag, and Modified at positions 2 to 4. Then aryIndex
                    ' is {2, 4}. The first qualifying source fills position 2, the second fills 4,
                    ' and any later sources are ignored.
                    For Each source As DataObjectV41.Device.Address.CAbbr In sourceList
                        Select Case source.EditFlag
                            ' Only sources whose V41 edit flag is 0, 1 or 3 are candidates; any
                            ' other value skips the source without using up a slot.
                            Case 0, 1, 3
                                ' Checking j first stops the copy once every collected slot is
                                ' used, so extra sources never index past the end of aryIndex.
                                If j < iCount AndAlso IsEnableSendMode(source) = True Then
                                    ' The destination item is not Nothing here, so ConvertItem
                                    ' writes into it rather than creating a new entry.
                                    ConvertItem(source, .Item(aryIndex(j)))
                                    j += 1
                                End If
                        End Select
                    Next
                End If

            End If
        End With

        ' The count returned is the number of slots actually filled, which is below iCount when
        ' too few sources qualify.
        intRet = j

        Return intRet

    End Function

    ''' <summary>
    ''' Decides, from the send mode the source reports, whether an entry takes part in
    ''' CreateCollection and MoveCollection.
    ''' </summary>
    Private Shared Function IsEnableSendMode(ByVal source As DataObjectV41.Device.Address.CAbbr) As Boolean

        Dim funcRetValue As Boolean

        ' Only a None send mode gives False; every other value gives True.
        Select Case source.WhatIsMySendMode()  ' 送信モードをチェックする

            Case DataObjectV41.Device.Common.CEnumDefine.SendModeType.None, DataObjectV41.Device.Common.CEnumDefine.SendModeType.None, DataObjectV41.Device.Common.CEnumDefine.SendModeType.None
                funcRetValue = False

            Case Else
                funcRetValue = True
        End Select

        Return funcRetValue

    End Function

    ''' <summary>
    ''' 単体を複写するメソッド
    ''' 宛先を処理の中でインスタンス化するとき
    ''' </summary>
    ''' <param name="source">コピー元</param>
    ''' <returns>コピー先</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV41.Device.Address.CAbbr, ByRef dest As DataObjectV50.Device.Address.CAbbr) As DataObjectV50.Device.Address.CAbbr

        ' A Nothing dest is created here, so CreateCollection gets a new entry, while
        ' MoveCollection passes an existing one to be overwritten. Because dest is ByRef, the
        ' caller's variable also receives the new instance.
        If dest Is Nothing Then
            dest = New DataObjectV50.Device.Address.CAbbr()
        End If

        With dest
            .AbbrNo = source.AbbrNo
            .Name = source.Name
            .SearchKey = source.SearchKey
            .IsWellUse = source.IsWellUse
            .EnableCommunicationSetting = source.EnableCommunicationSetting

            ' 参照ライセンス
            .ReferLicence = New DataObjectV50.Device.Address.Parameter.CReferLicence()
            ' The refer licence is replaced by a new object. Its use setting is fixed to Level and
            ' its group number to 0, and only the possible level is taken from the source.
            .ReferLicence.UseReferLicence = "Level"
            .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
            .ReferLicence.ReferGroupNo = "0"

            ' 送信設定
            With .SendConfiguration
                ' The nested send settings are written into objects the V50 entry already holds,
                ' so they must exist on dest; a Nothing member would throw NullReferenceException.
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
                    ' Settings for every address type are copied whichever send mode is active, so
                    ' the inactive types keep their source values too.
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
                    ' The four S/MIME setting fields are copied one by one onto the existing V50
                    ' setting object, while SmimeData is assigned as a whole.
                    .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                    .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                    .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                    .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                    .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                End With

            End With

            'ファクス設定情報
            With .FaxConfiguration
                ' NetworkFaxMode
                .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                ' FaxCommonMode
                With .FaxCommonMode
                    .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                    With .CommLine
                        .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                        .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                    End With
                    .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas

                    .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF       '2014.07.08
                    .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF        '2014.11.21

                    With .InOutSide
                        .Enable = source.FaxConfiguration.FaxCommonMode.InOutSide.Enable
                        .Side = source.FaxConfiguration.FaxCommonMode.InOutSide.Side
                    End With
                    .NumberOfOriginal = source.FaxConfiguration.FaxCommonMode.NumberOfOriginal
                    .IsCheck = source.FaxConfiguration.FaxCommonMode.IsCheck
                End With
                ' FaxSendMode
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
                ' IfaxMode
                With .IfaxMode
                    ' Capability
                    With .Capability
                        .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                        ' ResolutionCapability
                        With .ResolutionCapability
                            ' The V41 resolution flags are strings and the V50 ones are Boolean,
                            ' so each goes through ChengeBoolean.
                            .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                            .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                            .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                            .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                            .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                        End With
                        ' PaperCapability
                        With .PaperCapability
                            .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                            .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                            .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                        End With
                        ' Compression
                        With .Compression
                            .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                            .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                            .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                            .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                        End With

                    End With

                End With
            End With

            '2013.08.28
            .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
        End With

        ' The same object placed in dest is returned, so callers may use either.
        Return dest

    End Function

    ''' <summary>
    ''' Turns a V41 string flag into a Boolean. An empty string gives False, and so does Nothing,
    ''' since VB compares Nothing as equal to an empty string. Otherwise CBool applies, so "True"
    ''' gives True, "0" gives False, and text that is neither a Boolean nor a number throws
    ''' InvalidCastException.
    ''' </summary>
    Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean

        If strParam = "" Then
            Return False
        Else
            Return CBool(strParam)
        End If


    End Function

    ''' <summary>
    ''' CAbbrコレクションをコピーするメソッド
    ''' 宛先は処理の中でインスタンス化する
    ''' </summary>
    ''' <param name="sourceList">元となるCAbbrクラスのコレクション</param>
    ''' <returns>CAbbrクラスのコレクション</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal sourceList As DataObjectV41.Device.Address.CAbbrCollection) As DataObjectV50.Device.Address.CAbbrCollection

        ' Unlike CreateCollection, this overload keeps every source entry, including those whose
        ' send mode is None, and uses the reflection-based single-item Convert.
        Dim destList As New DataObjectV50.Device.Address.CAbbrCollection()
        For Each source As DataObjectV41.Device.Address.CAbbr In sourceList
            destList.Add(Convert(source))
        Next
        Return destList

    End Function

    ''' <summary>
    ''' 単体を複写するメソッド
    ''' </summary>
    ''' <param name="source">コピー元</param>
    ''' <returns>コピー先</returns>
    ''' <remarks></remarks>
    Public Shared Function Convert(ByVal source As DataObjectV41.Device.Address.CAbbr) As DataObjectV50.Device.Address.CAbbr


        Dim dest As New DataObjectV50.Device.Address.CAbbr()
        ' Defaults are set before the transfer so that any V50 member the reflection copy does not
        ' fill keeps its default value.
        dest.SetDefault(True)

        ' CTransferByReflection.Transfer copies matching members from source into dest; the edit
        ' flag set afterwards replaces whatever the transfer wrote there.
        CTransferByReflection.Transfer(source, CObj(dest))
        '2013.08.28
        dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

        ' Assigning to the function name returns dest when the function ends.
        Convert = dest

    End Function

End Class

End Namespace
