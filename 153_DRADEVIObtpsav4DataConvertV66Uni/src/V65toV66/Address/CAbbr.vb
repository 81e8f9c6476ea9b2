' Converts V65 address-book abbreviation entries into their V66 form, either as a new collection
' or by writing into an existing V66 collection. CreateCollection and MoveCollection both filter
' source entries through IsEnableSendMode and copy each remaining entry field by field with
' ConvertItem, which creates a target only when none is passed. MoveCollection first records which
' target positions carry an Appended or Modified flag, then fills those positions in order. The
' Convert overloads take a separate path: they start from a defaulted V66 object, copy by
' reflection and apply no send-mode filter. Every path maps the edit flag through
' CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V65toV66.Common

Namespace V65toV66.Address
    ''' <summary>
    ''' アドレス帳短縮データを定義するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr
        '==========================================================
        ''' <summary>
        ''' アドレス帳短縮データのコレクションを生成します
        ''' </summary>
        ''' <param name="sourceList">アドレス帳短縮データのコレクションを格納したオブジェクト</param>
        ''' <returns>生成されたアドレス帳短縮データのコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbrCollection) _
            As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection
            ' Starts empty, so an empty source, or one whose entries all have a NotRegistered send
            ' mode, yields an empty collection.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection

            For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbr In sourceList
                ' Only the send mode decides inclusion here; unlike MoveCollection, the edit flag
                ' of the source entry is not checked.
                If IsEnableSendMode(sourceItem) = True Then
                    ' Passing Nothing makes ConvertItem build a new V66 object, which is added in
                    ' source order.
                    destList.Add(ConvertItem(sourceItem, Nothing))
                End If
            Next

            Return destList
        End Function

        ''' <summary>
        ''' アドレス帳短縮データのコレクションを移動します
        ''' </summary>
        ''' <param name="sourceList">アドレス帳短縮データのコレクションを格納したオブジェクト</param>
        ''' <param name="destList">変換をした格納先のアドレス帳短縮データのコレクションを格納するフォーム</param>
        ''' <param name="intStartIndex">変換を始めるデータのインデックス</param>
        ''' <returns>変換後のデータのインデックス</returns>
        ''' <remarks></remarks>
        Public Shared Function MoveCollection(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbrCollection, _
                                              ByRef destList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection, _
                                              ByVal intStartIndex As Integer) As Integer
            ' intCount counts the recorded target positions; intDestIndex counts the source
            ' entries written so far and becomes the return value.
            Dim intIndex As Integer
            Dim intCount As Integer
            Dim intDestIndex As Integer

            ' Stays Nothing until a target is found; it is only read when intCount is above zero.
            Dim iDestIndex() As Integer = Nothing
            intCount = 0
            intIndex = 0
            intDestIndex = 0

            With destList
                ' When intStartIndex is past the last item, nothing is scanned or written and the
                ' function returns 0. For example, a destination of 3 items with intStartIndex 3
                ' goes straight to the return.
                If intStartIndex <= .Count - 1 Then
                    For intIndex = intStartIndex To .Count - 1
                        ' The CType assumes every item in the destination is a V66 CAbbr; slots
                        ' with any other flag, such as Registered, are left untouched.
                        Select Case CType(.Item(intIndex), DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr).EditFlag
                            Case DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                 DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common.CEnumDefine.EEditFlag.Modified

                                ' The array grows by one for each target, so iDestIndex holds
                                ' target positions in ascending order.
                                ReDim Preserve iDestIndex(intCount)
                                iDestIndex(intCount) = intIndex
                                intCount = intCount + 1
                        End Select
                    Next

                    If intCount > 0 Then
                        ' Source entries are paired with targets in order. The n-th source entry
                        ' that has a Normal, Add or Change flag and a supported send mode goes to
                        ' the n-th recorded position. Once every slot is filled, the remaining
                        ' items are not moved.
                        For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbr In sourceList
                            Select Case sourceItem.EditFlag
                                Case DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Registered, _
                                    DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.Modified
                                    If IsEnableSendMode(sourceItem) = True Then
                                        ' Example: the destination flags from intStartIndex 1 are
                                        ' Registered, Appended, Modified, Appended, so positions
                                        ' 2, 3 and 4 are recorded and intCount is 3. The first
                                        ' three qualifying source entries fill them, and a fourth
                                        ' stops the loop here.
                                        If intDestIndex >= intCount Then Exit For
                                        ' The slot already holds an object, so ConvertItem writes
                                        ' the source fields into it instead of creating a new one.
                                        ' It also replaces the slot's edit flag with the mapped
                                        ' source flag.
                                        ConvertItem(sourceItem, .Item(iDestIndex(intDestIndex)))
                                        intDestIndex += 1
                                    End If
                            End Select
                        Next
                    End If
                End If
            End With

            ' Returns how many slots were filled, from 0 up to intCount. The value is below
            ' intCount when the source has too few qualifying entries.
            Return intDestIndex
        End Function


        ''' <summary>
        ''' アドレス帳短縮データが現状バージョンで使用可能なデータか調査します
        ''' </summary>
        ''' <param name="source">変換元のアドレス帳短縮データを格納したオブジェクト</param>
        ''' <returns>使用可能ならTrue、そうでないならFalse</returns>
        ''' <remarks></remarks>
        Private Shared Function IsEnableSendMode(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbr) As Boolean

            ' Returns False only when the send mode is NotRegistered. Every other mode is treated
            ' as usable.
            Select Case source.WhatIsMySendMode()
                Case DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.SendModeType.NotRegistered, _
                     DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.SendModeType.NotRegistered
                    Return False
            End Select

            Return True

        End Function


        '==========================================================
        ''' <summary>
        ''' アドレス帳短縮データを変換します
        ''' </summary>
        ''' <param name="source">アドレス帳短縮データを格納したオブジェクト</param>
        ''' <param name="dest">変換をした格納先のアドレス帳短縮データを格納するフォーム</param>
        ''' <returns>変換されたアドレス帳短縮データをフォームごと返す</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbr, _
                                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr) _
            As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr

            ' ConvertItem serves both callers: CreateCollection passes Nothing and gets a new
            ' object, and MoveCollection passes an existing one, which is updated in place.
            ' Because dest is ByRef, a newly created object is also handed back through the
            ' argument.
            If IsNothing(dest) = True Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr
            End If

            With dest
                '共通項目部分
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey
                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting

                ' 変更
                .ReferLicence = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

                ' The nested With blocks write into sub-objects that dest already holds. None of
                ' them is created here, so this code relies on each one being present on dest.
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
                        ' SendMode is copied together with the settings for every mode, so the
                        ' settings for modes other than the chosen one carry over as well.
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

                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With

                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        With .WebDavMode                                     '★V4.0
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
                        ' The S/MIME settings are copied property by property into dest's own
                        ' SmimeSetting object, while SmimeData is assigned as a whole.
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData
                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData
                    End With
                End With
                '-----ここから、ファクス設定部分を書き込む-----
                With .FaxConfiguration
                    ' ファクス機能定数 モデル定数
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model

                    ' ファクス共通情報設定部分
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

                    ' ファクス送信情報設定部分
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

                    ' Ifax情報設定部分
                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability

                            With .ResolutionCapability
                                ' The V65 resolution flags are strings. ChengeBoolean turns an
                                ' empty value into False and converts any other text, so a value
                                ' such as "True" gives True.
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
                '-----ここまで修正-----

                .EditFlag = CCommon.GetEditFlag(source.EditFlag)

            End With

            ' Returns the same object now held in dest, so callers may use either the result or
            ' the ByRef argument.
            Return dest

        End Function

        'Bool値へ変換します
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            ' In Visual Basic a Nothing string also compares equal to the empty string here, so a
            ' missing value also gives False.
            If strParam = "" Then
                Return False
            Else
                ' Uses Visual Basic's string-to-Boolean conversion. It accepts True or False in
                ' any letter case and also numeric text; any other text throws
                ' InvalidCastException.
                Return CType(strParam, Boolean)
            End If
        End Function


        '==========================================================
        ''' <summary>
        ''' アドレス帳短縮データのコレクションを変換します
        ''' </summary>
        ''' <param name="sourceList">変換元のアドレス帳短縮データのコレクションを格納したフォーム</param>
        ''' <returns>変換されたアドレス帳短縮データのコレクション</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbrCollection) _
            As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection
            ' Converts every entry one for one and in source order, with no send-mode or edit-flag
            ' filter.
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbrCollection

            For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbr In sourceList
                destList.Add(Convert(sourceItem))
            Next

            Return destList

        End Function

        ''' <summary>
        ''' アドレス帳短縮データを変換します
        ''' </summary>
        ''' <param name="source">アドレス帳短縮データを格納したオブジェクト</param>
        ''' <returns>変換されたアドレス帳短縮データをフォームごと返す</returns>
        ''' <remarks></remarks>
        Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV65.Device.Address.CAbbr) _
            As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr

            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CAbbr

            ' SetDefault runs before the reflection transfer, so any property the transfer does
            ' not set keeps its default value. This path has no explicit field mapping, so the
            ' licence settings are not forced as they are in ConvertItem.
            dest.SetDefault(True)

            '共通項目部分
            CTransferByReflection.Transfer(source, CType(dest, Object))

            ' 編集フラグの代入
            dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)

            ' The returned object carries the mapped edit flag. It is assigned after the
            ' reflection copy, so it is the value that remains.
            Return dest

        End Function

    End Class
End Namespace
