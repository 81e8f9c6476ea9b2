' Converts V5.3 address-book entries into V4.2.1 entries. CreateCollection and MoveCollection both
' pass each entry through IsEnableSendMode, which drops Box, IP-address fax and SIP fax entries.
' They then call ConvertItem, which copies the entry field by field into a new or existing
' destination. CreateCollection builds a fresh list, while MoveCollection overwrites only the
' Appended or Modified slots of an existing list. Convert is a separate path that copies every
' entry by reflection, with no send-mode filtering. Both paths map EditFlag through
' CCommon.GetEditFlag.
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421

Namespace V53toV421.Address

    ''' <summary>
    ''' [Convert PortableSmartCoreV5.3 -> PortableSmartCoreV4.2.1] 
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CAbbr

        ''' <summary>
        ''' Builds a new list in source order, leaving out the entries that IsEnableSendMode
        ''' rejects, so the result can be shorter than the source. For example, three sources where
        ''' only the middle one has send mode Box give two entries, the first and the third. Passing
        ''' Nothing as the destination makes ConvertItem create each entry.
        ''' </summary>
        Public Shared Function CreateCollection(ByVal sourceList As V53.Device.Address.CAbbrCollection) As V421.Device.Address.CAbbrCollection
            Dim destList As New V421.Device.Address.CAbbrCollection
            For Each source As V53.Device.Address.CAbbr In sourceList
                If IsEnableSendMode(source) = True Then
                    destList.Add(ConvertItem(source, Nothing))
                End If
            Next
            Return destList
        End Function

        '--------------------------------------------------------------------------------
        '   送信モード設定済みアドレス帳を抽出する
        '--------------------------------------------------------------------------------
        Public Shared Function MoveCollection(ByVal sourceList As V53.Device.Address.CAbbrCollection, _
                                                ByRef destList As V421.Device.Address.CAbbrCollection, _
                                                ByVal intStartIndex As Integer) As Integer
            ' Returns how many destination slots were overwritten. Target indices are collected
            ' first into intTargetIndex, which grows one element at a time with ReDim Preserve,
            ' and intCounter holds how many there are. intCount then counts the slots filled, so
            ' the result never exceeds intCounter.
            Dim i As Integer
            Dim intTargetIndex() As Integer = Nothing
            Dim intCounter As Integer = 0
            Dim intCount As Integer = 0
            ' Nothing is written and 0 is returned unless intStartIndex is at most the last
            ' destination index.
            If intStartIndex < destList.Count Then
                ' Only Appended and Modified slots at or after intStartIndex become targets.
                ' Registered and Deleted slots, and any flag not listed, are left untouched.
                For i = intStartIndex To destList.Count - 1
                    Select Case destList(i).EditFlag
                        Case V421.Device.Common.CEnumDefine.EEditFlag.Appended, V421.Device.Common.CEnumDefine.EEditFlag.Modified
                            ReDim Preserve intTargetIndex(intCounter)
                            intTargetIndex(intCounter) = i
                            intCounter += 1
                        Case V421.Device.Common.CEnumDefine.EEditFlag.Registered, V421.Device.Common.CEnumDefine.EEditFlag.Deleted
                    End Select
                Next
                ' Qualifying sources fill the collected slots one by one in source order. Once
                ' every Add or Edited slot is filled, the loop stops.
                If intCounter > 0 Then
                    ' Example: destination flags Registered, Appended, Deleted, Modified with
                    ' intStartIndex 0 give targets 1 and 3. Sources are A Registered, B Deleted, C
                    ' Appended with send mode Box, and D Modified with another mode. A fills slot
                    ' 1, B is skipped by its flag, C by its send mode, and D fills slot 3, so 2 is
                    ' returned. Sources beyond the number of slots are never written.
                    For Each source As V53.Device.Address.CAbbr In sourceList
                        Select Case source.EditFlag
                            Case V53.Device.Common.CEnumDefine.EEditFlag.Appended, _
                                    V53.Device.Common.CEnumDefine.EEditFlag.Modified, _
                                    V53.Device.Common.CEnumDefine.EEditFlag.Registered
                                If IsEnableSendMode(source) = True Then
                                    If intCount >= intCounter Then Exit For
                                    ' The slot's EditFlag was already read while collecting
                                    ' targets, so it holds an object, and ConvertItem updates that
                                    ' object in place rather than creating one. This also replaces
                                    ' the slot's EditFlag with the source's mapped flag.
                                    ConvertItem(source, destList(intTargetIndex(intCount)))
                                    intCount += 1
                                End If
                            Case V53.Device.Common.CEnumDefine.EEditFlag.Deleted
                        End Select
                    Next

                End If
            End If
            Return intCount
        End Function

        ''' <summary>
        ''' Returns False for the three send modes listed and True for every other value. Both
        ''' collection paths use it to decide which entries carry over.
        ''' </summary>
        Private Shared Function IsEnableSendMode(ByVal source As V53.Device.Address.CAbbr) As Boolean
            Select Case source.WhatIsMySendMode
                Case V53.Device.Common.CEnumDefine.SendModeType.Box, _
                        V53.Device.Common.CEnumDefine.SendModeType.IPAddressFax, _
                        V53.Device.Common.CEnumDefine.SendModeType.SipFax
                    '--------------------------------------------------------------------------------
                    '   IP送信,IPアドレスFAX,SipFaxはV4.2.1に無いので反映しない
                    '--------------------------------------------------------------------------------
                    Return False
                Case Else
                    Return True
            End Select

        End Function

        '--------------------------------------------------------------------------------
        '   アドレス帳(アドレス帳No)
        '--------------------------------------------------------------------------------
        Public Overloads Shared Function ConvertItem(ByVal source As V53.Device.Address.CAbbr, _
                                                            ByRef dest As V421.Device.Address.CAbbr) As V421.Device.Address.CAbbr
            ' When dest is Nothing a new entry is made, and because dest is ByRef the caller's
            ' variable receives it too. Otherwise the given object is updated in place, and the
            ' same object is returned.
            If dest Is Nothing Then
                dest = New V421.Device.Address.CAbbr
            End If

            ' Fields are written into the sub-objects dest already holds, such as
            ' SendConfiguration, FaxConfiguration and their children. Only ReferLicence is
            ' replaced with a new object.
            With dest
                .AbbrNo = source.AbbrNo
                .Name = source.Name
                .SearchKey = source.SearchKey

                .IsWellUse = source.IsWellUse
                .EnableCommunicationSetting = source.EnableCommunicationSetting
                ' ReferLicence is rebuilt rather than copied. UseReferLicence is always "Level"
                ' and ReferGroupNo is always "0", and only ReferPossibleLevel comes from the
                ' source.
                .ReferLicence = New V421.Device.Address.Parameter.CReferLicence
                .ReferLicence.UseReferLicence = "Level"
                .ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
                .ReferLicence.ReferGroupNo = "0"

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
                        '----- メール送信モード----------
                        With .EmailMode
                            .ToInfo = source.SendConfiguration.AddressInfo.EmailMode.ToInfo
                        End With

                        '----- FTPサーバー送信モード ----------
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

                        '----- SMBサーバー送信モード ----------
                        With .SmbMode
                            .Host = source.SendConfiguration.AddressInfo.SmbMode.Host
                            .User = source.SendConfiguration.AddressInfo.SmbMode.User
                            .Password = source.SendConfiguration.AddressInfo.SmbMode.Password
                            .Folder = source.SendConfiguration.AddressInfo.SmbMode.Folder
                        End With


                        '----- BOXに保存 ----------
                        With .BoxMode
                            .Name = source.SendConfiguration.AddressInfo.BoxMode.Name
                            .BoxID = source.SendConfiguration.AddressInfo.BoxMode.BoxID
                        End With


                        '----- FAX ----------
                        With .FaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.FaxMode.PhoneNumber
                        End With

                        '----- Ifaxモード
                        With .IfaxMode
                            .ToInfo = source.SendConfiguration.AddressInfo.IfaxMode.ToInfo
                        End With

                        ' SIP fax, Box and IP-address fax settings are still copied here, even
                        ' though the collection paths keep entries with those send modes out. A
                        ' direct caller of ConvertItem can still pass such entries.
                        With .SipFaxMode
                            .PhoneNumber = source.SendConfiguration.AddressInfo.SipFaxMode.PhoneNumber
                        End With


                        '----- IP送信 ----------
                        With .IPAddressFaxMode
                            .Host = source.SendConfiguration.AddressInfo.IPAddressFaxMode.Host
                            .PortNo = source.SendConfiguration.AddressInfo.IPAddressFaxMode.PortNo
                        End With

                        '----- WEBDAV ----------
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
                        '----- S/MIME ----------
                        .SmimeSetting.AddressNo = source.SendConfiguration.AddressInfo.SmimeSetting.AddressNo
                        .SmimeSetting.AddressType = source.SendConfiguration.AddressInfo.SmimeSetting.AddressType
                        .SmimeSetting.CertSize = source.SendConfiguration.AddressInfo.SmimeSetting.CertSize
                        .SmimeSetting.CertData = source.SendConfiguration.AddressInfo.SmimeSetting.CertData

                        .SmimeData = source.SendConfiguration.AddressInfo.SmimeData

                    End With

                End With

                'FAX送信メニュー
                With .FaxConfiguration
                    ' ネットワークFAXモード
                    .NetworkFaxMode.Model = source.FaxConfiguration.NetworkFaxMode.Model
                    With .FaxCommonMode
                        .FaxCapability = source.FaxConfiguration.FaxCommonMode.FaxCapability
                        'bug20308 FAXの優先回線、その他回線の内容変換漏れ修正 20111114
                        With .CommLine
                            .IsAutoInfo = source.FaxConfiguration.FaxCommonMode.CommLine.IsAutoInfo
                            .Line = source.FaxConfiguration.FaxCommonMode.CommLine.Line
                            ' The older format cannot hold these line choices, so CommLine is
                            ' reset to "None" after the copy. Line must not be Nothing, since
                            ' Equals is called on it.
                            If (source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line3") _
                                    OrElse source.FaxConfiguration.FaxCommonMode.CommLine.Line.Equals("Line4")) Then
                                .CommLine = "None"
                            End If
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

                        '20090727 IDの保持処理追加、bug18138
                        .TxSUB = source.FaxConfiguration.FaxSendMode.TxSUB
                        .TxPWD = source.FaxConfiguration.FaxSendMode.TxPWD

                    End With

                    '-------------------------
                    '   IFAXモード
                    '-------------------------

                    With .IfaxMode
                        With .Capability
                            .IfaxCapability = source.FaxConfiguration.IfaxMode.Capability.IfaxCapability
                            With .ResolutionCapability
                                ' The source resolution flags are strings, and ChengeBoolean turns
                                ' each one into a Boolean, with an empty string giving False.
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

                ' EditFlag is mapped member by member rather than cast, so a source value outside
                ' the mapping does not carry across unchanged.
                .EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

            End With
            Return dest
        End Function

        ''' <summary>
        ''' In Visual Basic, Nothing and an empty string both compare equal to "", so both give
        ''' False. Any other string goes through CBool, which accepts "True" or "False" in any case
        ''' and numeric text such as "0" or "1". Anything else throws InvalidCastException.
        ''' </summary>
        Private Shared Function ChengeBoolean(ByVal strParam As String) As Boolean
            If strParam = "" Then
                Return False
            Else
                Return CBool(strParam)
            End If
        End Function


        ''' <summary>
        ''' Unlike CreateCollection, this keeps every entry, including Box, IP-address fax and SIP
        ''' fax ones, and converts each item with the reflection-based Convert.
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal sourceList As V53.Device.Address.CAbbrCollection) As V421.Device.Address.CAbbrCollection
            Dim destList As New V421.Device.Address.CAbbrCollection
            For Each source As V53.Device.Address.CAbbr In sourceList
                destList.Add(Convert(source))
            Next
            Return destList
        End Function

        ''' <summary>
        ''' SetDefault runs before the reflection transfer, so the members the transfer sets
        ''' overwrite the defaults and the rest keep them.
        ''' </summary>
        Public Overloads Shared Function Convert(ByVal source As V53.Device.Address.CAbbr) As V421.Device.Address.CAbbr
            Dim dest As New V421.Device.Address.CAbbr
            dest.SetDefault(True)
            CTransferByReflection.Transfer(source, CObj(dest))
            ' 変換元には編集フラグは無いので、自動的には変換されない。
            dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
            Return dest
        End Function


    End Class

End Namespace
