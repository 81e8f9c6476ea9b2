' Converts V612 abbreviated-address entries into their V345 counterparts, either as a new
' collection or by overwriting reusable slots in an existing V345 collection. CreateCollection and
' MoveCollection both filter items through IsEnableSendMode and pass each chosen item to
' ConvertItem, which copies fields one by one onto a new or supplied V345 object and sets a few
' licence values to fixed values. MoveCollection first collects writable slot indices from the
' destination, then fills those slots in source order while keeping each slot's own AbbrNo. The
' Convert overloads work differently: they give a new object its defaults, copy properties through
' CTransferByReflection, and apply no send-mode filter.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Common
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV345.Common
Imports V345 = DRADEVIO.bt.psa.v4.DataObjectV345
Imports V612 = DRADEVIO.bt.psa.v4.DataObjectV612

Namespace V612toV345.Address
    ''' <summary>
    ''' Holds only Shared members and keeps no state between calls, so each call works only on the
    ''' objects passed to it.
    ''' </summary>
    Public Class CAbbr

        ''' <summary>
        ''' V345用のコレクションを作成し返します.
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <returns>V345用コレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As V612.Device.Address.CAbbrCollection) As V345.Device.Address.CAbbrCollection
            ' Items are appended in source order, so the result can be shorter than sourceList
            ' when some items are filtered out.
            Dim vRet As New V345.Device.Address.CAbbrCollection

            Dim childSource As V612.Device.Address.CAbbr

            For Each childSource In sourceList

                ' Only the send mode is checked here, not EditFlag, so items in any edit state are
                ' included.
                If IsEnableSendMode(childSource) Then
                    ' Nothing is passed as dest, so ConvertItem builds a new V345 object for every
                    ' item instead of touching an existing one.
                    vRet.Add(ConvertItem(childSource, Nothing))
                End If

            Next
            Return vRet

        End Function

        ''' <summary>
        ''' 複数データの移送タイプのコレクション変換
        ''' </summary>
        ''' <param name="sourceList">変換元コレクション</param>
        ''' <param name="destList">移送先コレクション</param>
        ''' <param name="intStartIndex">コレクションの開始インデックス</param>
        ''' <returns>変換成功数</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection( _
        ByVal sourceList As V612.Device.Address.CAbbrCollection, _
        ByRef destList As V345.Device.Address.CAbbrCollection, _
        ByVal intStartIndex As Integer) As Integer

            Dim i As Integer
            ' Grows by one element through ReDim Preserve for each writable slot found and holds
            ' destList indices in ascending order. It stays Nothing when no slot qualifies.
            Dim intDestArray() As Integer = Nothing '移送先コレクションの書き込み座標格納テーブル用
            Dim intDestCount As Integer = 0         '移送先コレクションの書き込み座標格納数
            ' Also indexes intDestArray, so the n-th qualifying source item goes into the n-th
            ' writable slot.
            Dim intAddCount As Integer = 0          '書き込み数 兼 移送元コレクション参照用ポインター

            '移送先コレクションの書き換え座標の抽出
            With destList
                ' Nothing is scanned or written unless intStartIndex is at most the last index of
                ' destList; otherwise the method returns 0.
                If intStartIndex <= .Count - 1 Then
                    For i = intStartIndex To .Count - 1
                        ' Only slots flagged Registered or NotRegistered count as writable. The
                        ' empty Case bodies fall through to the recording code below, while any
                        ' other flag skips the slot through Continue For.
                        Select Case .Item(i).EditFlag
                            Case V345.Device.Common.CEnumDefine.EEditFlag.Registered
                            Case V345.Device.Common.CEnumDefine.EEditFlag.NotRegistered
                            Case Else
                                Continue For
                        End Select
                        ' Example: destList has 5 items, intStartIndex is 1, and only items 1 and
                        ' 3 are flagged Registered or NotRegistered. The array ends as {1, 3} and
                        ' intDestCount ends as 2.
                        ReDim Preserve intDestArray(intDestCount)
                        intDestArray(intDestCount) = i
                        intDestCount += 1
                    Next

                    '書き込み座標があれば上書き
                    If intDestCount > 0 Then
                        Dim childSource As V612.Device.Address.CAbbr

                        For Each childSource In sourceList
                            ' Source items are taken only when flagged Appended, Deleted or
                            ' Registered. Any other flag is skipped without using up a slot.
                            Select Case childSource.EditFlag
                                Case V612.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    V612.Device.Common.CEnumDefine.EEditFlag.Deleted, _
                                    V612.Device.Common.CEnumDefine.EEditFlag.Registered

                                    ' Once every slot is used, later qualifying items are ignored.
                                    ' With slots {1, 3} and three qualifying source items, the
                                    ' first two go to indices 1 and 3, the third is dropped, and
                                    ' the method returns 2.
                                    If IsEnableSendMode(childSource) AndAlso intAddCount < intDestCount Then
                                        ' ConvertItem overwrites the top-level AbbrNo with the
                                        ' source's value, so the slot's own number is saved here
                                        ' and restored after the call. The slot keeps its
                                        ' registration number while taking the other converted
                                        ' fields.
                                        Dim strAbbrNo As String = .Item(intDestArray(intAddCount)).AbbrNo
                                        ' The slot object is not Nothing, so ConvertItem fills
                                        ' that existing object in place instead of creating one.
                                        ' Fields that ConvertItem does not assign keep the slot's
                                        ' earlier values.
                                        ConvertItem(childSource, .Item(intDestArray(intAddCount)))
                                        .Item(intDestArray(intAddCount)).AbbrNo = strAbbrNo

                                        intAddCount += 1
                                    End If
                            End Select

                        Next
                    End If
                End If
            End With
            ' Returns how many slots were overwritten. The result is 0 when intStartIndex is past
            ' the end, no slot is writable, or no source item qualifies.
            Return intAddCount

        End Function

        ''' <summary>
        ''' SendModeは変換対象かどうか調べます.
        ''' </summary>
        ''' <param name="source"></param>
        ''' <returns>対象であればTrueを返します.</returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode( _
        ByVal source As V612.Device.Address.CAbbr) As Boolean

            ' Only the NotRegistered send mode returns False. Every other value falls to Case Else
            ' and is treated as convertible.
            Select Case source.WhatIsMySendMode
                Case V612.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     V612.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     V612.Device.Common.CEnumDefine.SendModeType.NotRegistered

                    Return False
                Case Else

                    Return True
            End Select

        End Function

        ''' <summary>
        ''' 新規データの移送時または移送先コレクションの上書き(V612→V345)
        ''' </summary>
        ''' <param name="source">移送元データ</param>
        ''' <param name="dest">移送先データ</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem( _
        ByVal source As V612.Device.Address.CAbbr, _
        ByRef dest As V345.Device.Address.CAbbr) As V345.Device.Address.CAbbr

            ' When dest is Nothing, a new object is created, and because dest is ByRef the
            ' caller's variable receives it too. Otherwise the given object is updated in place
            ' and also returned.
            If dest Is Nothing Then dest = New V345.Device.Address.CAbbr

            ' Only the properties assigned below are written. Every other property on dest keeps
            ' its earlier or initial value.
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse

                '通信設定の優先
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                '使用範囲
                .ReferLicence = New V345.Device.Address.Parameter.CReferLicence
                ' ReferLicence is replaced by a new object rather than copied, so any licence data
                ' already on dest is discarded. The use mode is always set to Level and the group
                ' number to 0; only the permitted level comes from the source.
                .ReferLicence.UseReferLicence = "Level"

                '維持
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' Unlike ReferLicence, SendConfiguration and the objects nested under it are not
                ' created here but written through. So dest, including one newly made above, must
                ' already hold them.
                With .SendConfiguration
                    .SendGroup = source.SendConfiguration.SendGroup

                    '通信状態報告書　変換無し
                    With .NotificationMode
                        .IsNotification = source.SendConfiguration.NotificationMode.IsNotification

                        With .EmailMode
                            .ToInfo = source.SendConfiguration.NotificationMode.EmailMode.ToInfo
                        End With

                    End With

                    'EmailInfo
                    With .EmailInfo
                        .SubjectNo = source.SendConfiguration.EmailInfo.SubjectNo
                        .ContentsNo = source.SendConfiguration.EmailInfo.ContentsNo
                    End With


                    ' The target address type is copied as is, while AddressInfo below receives
                    ' the settings for every address kind, not only the one this type selects.
                    .TargetAddressType = source.SendConfiguration.TargetAddressType

                    With .AddressInfo
                        .SendMode = source.SendConfiguration.AddressInfo.SendMode

                        '変換対象で無いプロパティは初期値のままとする.

                        '送信先アドレス
                        'Email
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

                        'FTPサーバーモード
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

                        'SMB
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With

                        'BOX
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With

                        ''''
                        '''' FaxModeは、ProgramKey用の為、対象外とする。
                        '''' 但し、固定フィールドは設定するものとする。
                        ''''
                        'Fax
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With

                        'Ifax
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With

                        'Fax(SIP)
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        'ServerFax(IP)
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        'WebDavMode
                        With .WebDavMode
                            .Address = source.SendConfiguration.AddressInfo.WebDavMode.Address
                            .Folder = source.SendConfiguration.AddressInfo.WebDavMode.Folder
                            .IsProxy = source.SendConfiguration.AddressInfo.WebDavMode.IsProxy
                            .IsSsl = source.SendConfiguration.AddressInfo.WebDavMode.IsSsl
                            .Password = source.SendConfiguration.AddressInfo.WebDavMode.Password
                            .PortNo = source.SendConfiguration.AddressInfo.WebDavMode.PortNo
                            .User = source.SendConfiguration.AddressInfo.WebDavMode.User
                        End With

                        '登録No
                        .AbbrNo = source.SendConfiguration.AddressInfo.AbbrNo

                        'グルーNO
                        .GroupAbbrNo = source.SendConfiguration.AddressInfo.GroupAbbrNo

                        '宛先証明書
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        ' The S/MIME certificate fields are copied one by one onto the
                        ' SmimeSetting object dest already holds, not by replacing that object.
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData


                    End With


                End With

                With .FaxConfiguration
                    ' The fax settings follow the same pattern: nested objects such as
                    ' FaxCommonMode, CommLine, InOutSide and Timer already on dest are written
                    ' field by field.
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability

                        'CommLine
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line

                            ' When the source Line is "Line3" or
                            ' "Line4", the inner CommLine is forced to "None", while .Line keeps
                            ' the source value. Equals throws if Line is Nothing.
                            If source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") OrElse _
                                source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4") Then

                                .CommLine = "None"
                            End If
                        End With

                        .IsOverseas = source.FaxConfiguration.FaxCommonMode.IsOverseas
                        .IsEcmOFF = source.FaxConfiguration.FaxCommonMode.IsEcmOFF
                        .IsV34ModemOFF = source.FaxConfiguration.FaxCommonMode.IsV34ModemOFF

                        'InOutSide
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


                        'Timer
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

                    'Ifax
                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                            With .ResolutionCapability
                                ' The V612 resolution flags are strings and go through
                                ' ChengeBoolean. For example, "True" gives True, and an empty
                                ' value gives False. A value that cannot be read as a Boolean
                                ' makes the whole conversion throw.
                                .IsResol200_100 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_100)
                                .IsResol200_200 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol200_200)
                                .IsResol300_300 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol300_300)
                                .IsResol400_400 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol400_400)
                                .IsResol600_600 = ChengeBoolean(source.FaxConfiguration.IfaxMode.Capability.ResolutionCapability.Resol600_600)
                            End With

                            With .PaperCapability
                                ' The paper-width and compression flags are Boolean on both sides
                                ' and are copied without ChengeBoolean.
                                .IsFaxOriginalWidth1 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth1
                                .IsFaxOriginalWidth2 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth2
                                .IsFaxOriginalWidth3 = source.FaxConfiguration.IfaxMode.Capability.PaperCapability.IsFaxOriginalWidth3
                            End With

                            'Compression
                            With .Compression
                                .IsMh = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMh
                                .IsMr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMr
                                .IsMmr = source.FaxConfiguration.IfaxMode.Capability.Compression.IsMmr
                                .IsJbig = source.FaxConfiguration.IfaxMode.Capability.Compression.IsJbig
                            End With
                        End With
                    End With

                End With

                ' The edit flag is mapped between the two versions' enums by CCommon.GetEditFlag
                ' rather than assigned directly.
                .EditFlag = CCommon.GetEditFlag(source.EditFlag)
            End With

            Return dest

        End Function

        ''' <summary>
        ''' 文字列をbooleanにチェンジします.
        ''' </summary>
        ''' <param name="strParam">文字列</param>
        ''' <returns>bool値</returns>
        ''' <remarks></remarks>
        Private Shared Function ChengeBoolean( _
        ByVal strParam As String) As Boolean

            ' VB's = on strings treats Nothing as equal to "", so both Nothing and an empty string
            ' return False.
            If strParam = "" Then Return False

            ' Other text is converted by VB rules: "True" or "False" in any letter case, or a
            ' number, where any nonzero value gives True. Any other text throws
            ' InvalidCastException.
            Return CType(strParam, Boolean)

        End Function

        ''' <summary>
        ''' Converts every item in source order, unlike CreateCollection, which drops items whose
        ''' send mode is NotRegistered.
        ''' </summary>
        Public Shared Function Convert( _
                ByVal sourceList As V612.Device.Address.CAbbrCollection) _
            As V345.Device.Address.CAbbrCollection
            Dim dest As New V345.Device.Address.CAbbrCollection

            For Each child As V612.Device.Address.CAbbr In sourceList
                ' Each item goes through the single-item overload below, so each one is converted
                ' by reflection rather than by ConvertItem.
                dest.Add(Convert(child))
            Next

            Return dest

        End Function

        Public Shared Function Convert( _
            ByVal source As V612.Device.Address.CAbbr) _
         As V345.Device.Address.CAbbr
            Dim dest As New V345.Device.Address.CAbbr
            ' The new object gets its defaults through SetDefault(True) before the transfer, so
            ' any property the transfer leaves alone keeps its default.
            dest.SetDefault(True)

            ' dest is passed as Object, so which properties get copied is decided inside
            ' CTransferByReflection. Unlike ConvertItem, this path applies no Line3/Line4 rule and
            ' no fixed licence values.
            CTransferByReflection.Transfer(source, CType(dest, Object))

            ' Set after the transfer, so EditFlag always ends up holding the value mapped by
            ' CCommon.GetEditFlag, whatever the transfer wrote there.
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            Return dest
        End Function


    End Class
End Namespace
